Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace Estuder.DataLayer
    ''' <summary>The installed product version (table ProductInfo, one row).</summary>
    Public Class CLS_ProductInfo
        ''' <summary>
        ''' Backing field for ConnectionString. Empty or Nothing falls back to the default Estuder
        ''' connection.
        ''' </summary>
        Private _ConnectionString As String

        Public Property ConnectionString As String
            Get
                Return If(String.IsNullOrEmpty(_ConnectionString), DB.EstuderConnectionString(), _ConnectionString)
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

        ''' <summary>The stored record, or a new one (Id 0) when none is stored yet.</summary>
        Public Function GetEntityObject() As EntityObjects.CLS_ProductInfo
            ' ORDER BY Id makes the lowest id the row read if the table ever holds more than one.
            Dim Row As DataRow = DB.FirstRow("SELECT Id, EstuderVersion FROM ProductInfo ORDER BY Id", ConnectionString)
            ' A fresh object is returned even without a row. Callers can tell "nothing stored"
            ' from a stored record by its Id.
            Dim Info As New EntityObjects.CLS_ProductInfo()
            If Row IsNot Nothing Then
                Info.Id = DB.Int(Row, EntityObjects.CLS_ProductInfo.Field_Id)
                Info.EstuderVersion = DB.Str(Row, EntityObjects.CLS_ProductInfo.Field_EstuderVersion)
            End If
            Return Info
        End Function

        Public Function Insert(ByVal Info As EntityObjects.CLS_ProductInfo) As Integer
            ' The new identity is copied into Info.Id, so a later Update on the same object
            ' targets that row.
            Dim Id As Integer = DB.InsertIdentity("INSERT INTO ProductInfo (EstuderVersion) VALUES (@Version)", ConnectionString, DB.P("@Version", Info.EstuderVersion))
            Info.Id = Id
            Return Id
        End Function

        Public Function Update(ByVal Info As EntityObjects.CLS_ProductInfo) As Integer
            ' Only EstuderVersion is written. The row is found by Info.Id converted with CInt.
            DB.Exec("UPDATE ProductInfo SET EstuderVersion = @Version WHERE Id = @Id", ConnectionString, DB.P("@Version", Info.EstuderVersion), DB.P("@Id", CInt(Info.Id)))
            Return CInt(Info.Id)
        End Function
    End Class
End Namespace
