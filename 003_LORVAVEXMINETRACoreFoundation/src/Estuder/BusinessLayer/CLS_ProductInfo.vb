' Business layer for the product info record, using a data-layer object whose connection string
' the property forwards. Save with an argument inserts or updates by Id, then tries to report the
' record's version to a license service proxy. Any failure of that report is ignored. The
' parameterless Save loads the current record, sets a fixed version string on it and saves it
' through the first overload. It returns the record's Id, or -1 on error.
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace Estuder.BusinessLayer
Public Class CLS_ProductInfo
    Public Const EstuderExeFile = "Estuder.exe"
    Private cx As New DataLayer.CLS_ProductInfo

    Public Property ConnectionString As String
        Get
            Return cx.ConnectionString
        End Get
        Set(ByVal value As String)
            cx.ConnectionString = value
        End Set
    End Property

    Public Function GetEntityObject() As EntityObjects.CLS_ProductInfo
        Return cx.GetEntityObject()
    End Function

    Public Function Save(ProductInfo As EntityObjects.CLS_ProductInfo) As Integer
        Try

            Dim Result As Integer = 0
            If Not ProductInfo Is Nothing Then
                If ProductInfo.Id = 0 Then
                    Dim id As Integer = cx.Insert(ProductInfo)
                    Result = id
                Else
                    Result = cx.Update(ProductInfo)
                End If
                ' License reporting is best effort: any exception here is swallowed, so the
                ' already saved result is still returned.
                Try
                    Dim licenseService As New Chk_Net.BusinessLayer.CLS_LicenseServiceProxy
                    licenseService.LicenseServiceActive()
                    ' ProjectCode is converted with CInt. A non-numeric value throws inside this
                    ' Try and is silently ignored.
                    licenseService.UpdateProjectVersion(CInt(EVRERA.GLOBAL.CONFIG.ProjectCode), ProductInfo.EstuderVersion)
                Catch
                End Try
                Return Result
            Else
                Throw New Exception("El paquete a guardar no puede ser nulo")
            End If

        Catch ex As Exception
            Dim Message As String = String.Format("Se generó una exepción en GuardarPaquete: {0}", ex.Message)
            Console.WriteLine(Message)
            Throw New Exception(Message)
        End Try

    End Function

    Public Function Save() As Integer
        Try
            Dim EstuderVersion As String = "1.0.0.0"
            Dim ProductInfo = cx.GetEntityObject()
            ' The version is a non-empty literal, so this branch is always taken.
            If Not String.IsNullOrEmpty(EstuderVersion) Then
                ProductInfo.EstuderVersion = EstuderVersion
                Save(ProductInfo)
            End If

            ' Returns the Id on the loaded object, not the value returned by Save.
            Return CInt(ProductInfo.Id)
        Catch ex As Exception
            Dim Message As String = String.Format("Se generó una exepción en Save: {0}", ex.ToString())
            Console.WriteLine(Message)
            ' Unlike the other overload, errors are logged with the full exception text and turned
            ' into -1 instead of being thrown again.
            Return -1
        End Try
    End Function


End Class
End Namespace
