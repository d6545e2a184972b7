' Forwards satellite registration, lookup and update calls to one data-access object, with two
' methods that add their own logic. Serial key lookups go through a new license service proxy
' instead of the data-access object. VerifyProductExpiration reads the full satellite list and
' handles each matching program that is more than ten days past expiration and has no serial key.
' It records an expiration event through CLS_Bitacora, shows a warning while the count is low, and
' returns False once three earlier matching entries exist.
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer

Namespace Chk_Net.BusinessLayer
Public Class CLS_SatelliteBAL

    ''' <summary>
    ''' Every forwarding method uses this single data-access instance, so a connection string set
    ''' through ConnectionString applies to all of them.
    ''' </summary>
    Private cp As New DataLayer.CLS_SatelliteDAL

    Public Property ConnectionString() As String
        Get
            Return cp.ConnectionString
        End Get
        Set(ByVal value As String)
            cp.ConnectionString = value
        End Set
    End Property

    Public Function GetSatellite(ByVal ProgramCode As String) As EntityObjects.CLS_SatelliteInfo
        Return cp.GetSatellite(ProgramCode)
    End Function

    Public Function GetSatellites() As List(Of EntityObjects.CLS_SatelliteInfo)
        Return cp.GetSatellites()
    End Function

    ''' <summary>
    ''' The connection string argument goes directly to the data layer for this call; the
    ''' ConnectionString property is not set here.
    ''' </summary>
    Public Function GetSatellites(ByVal ConnectionString As String) As List(Of EntityObjects.CLS_SatelliteInfo)
        Return cp.GetSatellites(ConnectionString)
    End Function

    Public Function RegisterSatellite(ByVal ProgramCode As String, ByVal Version As String) As Boolean
        Return cp.RegisterSatellite(ProgramCode, Version)
    End Function

    Public Function RegisterSatelliteSerialKey(ByVal ProgramCode As String, ByVal SerialKey As String) As Boolean
        Return cp.RegisterSatelliteSerialKey(ProgramCode, SerialKey)
    End Function

    Public Function RegisterSatelliteSerialKey(ByVal ProgramCode As String, ByVal SerialKey As String, ByVal ExpirationDate As Date) As Boolean
        Return cp.RegisterSatelliteSerialKey(ProgramCode, SerialKey, ExpirationDate)
    End Function

    Public Function UnregisterSatellite(ByVal ProgramCode As String) As Boolean
        Return cp.UnRegisterSatellite(ProgramCode)
    End Function

    ''' <summary>
    ''' Builds a new proxy on each call and queries LicenseServiceActive before asking it for the
    ''' serial key record.
    ''' </summary>
    Public Function GetSatelliteSerialKey(ByVal ProgramCode As String, ByVal SerialKey As String) As EntityObjects.CLS_SatelliteSerialKeyInfo
        Dim SLS As CLS_LicenseServiceProxy
        SLS = New CLS_LicenseServiceProxy
        Dim active As CLS_LicenseServiceProxy.eActiveService = SLS.LicenseServiceActive()
        Return SLS.GetSatelliteSerialKey(ProgramCode, SerialKey)
    End Function

    ''' <summary>
    ''' Starts as True and becomes False only through the early return when enough prior log entries
    ''' are found.
    ''' </summary>
    Public Function VerifyProductExpiration(ByVal ProgramCode As String) As Boolean
        Dim result As Boolean
        result = True

        ' The list is read through a separate CLS_SatelliteBAL instance, not through this
        ' instance's data-access object.
        Dim satelliteBAL As New BusinessLayer.CLS_SatelliteBAL()
        Dim satelliteList As List(Of EntityObjects.CLS_SatelliteInfo)
        satelliteList = satelliteBAL.GetSatellites()

        If Not satelliteList Is Nothing AndAlso satelliteList.Count > 0 Then
            For Each item As EntityObjects.CLS_SatelliteInfo In satelliteList
                ' The match ignores surrounding spaces and case, so " abc " matches "ABC". Every
                ' matching entry in the list is checked, not just the first.
                If item.ProgramCode.Trim.ToUpper = ProgramCode.Trim.ToUpper Then
                    ' DateDiff counts whole days from expiration to now. A program that expired 11
                    ' days ago qualifies, but one that expired 10 days ago does not. Entries that
                    ' have any serial key are skipped.
                    If CInt(DateDiff(DateInterval.Day, item.ExpirationDate, Now)) > 10 AndAlso item.SerialKey = String.Empty Then
                        Dim eventMsg As String = String.Format(mb.a(-2026282028), ProgramCode)
                        Dim bitacora As New Estuder.BusinessLayer.CLS_Bitacora()
                        ' Queries log entries of the expiration-verification type for this
                        ' message, from the expiration date up to now. The returned count sets
                        ' both the warning number and the cutoff.
                        Dim listBitacoras As List(Of Estuder.EntityObjects.CLS_BitacoraInfo) =
                            bitacora.GetBitacora(item.ExpirationDate, Now,
                            Estuder.EntityObjects.CLS_BitacoraInfo.eType.ExpirationVerification, eventMsg)
                        If Not listBitacoras Is Nothing Then
                            ' The new entry is numbered count+1 before the cutoff test. With 2
                            ' prior entries it is number 3, so the warning shows and the result
                            ' stays True. With 3 prior entries it is number 4, so no box appears
                            ' and the method returns False.
                            Me.LogVerificationMsg(ProgramCode, eventMsg, listBitacoras.Count + 1)
                            If listBitacoras.Count >= 3 Then
                                Return False
                            End If
                        Else
                            ' A Nothing list counts as no prior entries, so this is warning number
                            ' 1.
                            Me.LogVerificationMsg(ProgramCode, eventMsg, 1)
                        End If
                    End If
                End If
            Next
        End If

        Return result
    End Function

    ''' <summary>
    ''' Pushes the entry under the global current user before deciding on the message box. It
    ''' returns True in every case, and shows the box only when count is 3 or less.
    ''' </summary>
    Private Function LogVerificationMsg(ByVal programCode As String, ByVal message As String, ByVal count As Integer) As Boolean
        Dim BitacoraBAL As New Estuder.BusinessLayer.CLS_Bitacora()
        Dim pushResult As Integer = BitacoraBAL.PushBitacora(EVRERA.GLOBAL.gUsuario, Estuder.EntityObjects.CLS_BitacoraInfo.eType.ExpirationVerification, message)

        If count > 3 Then
            Return True
        End If
        MessageBox.Show(String.Format(mb.a(-2026282008), programCode, count))
        Return True
    End Function

    Public Function UpdateSatellite(ByVal ProgramCode As String, ByVal ExpirationDate As Date,
                                    ByVal VerificationDate As Date, ByVal LicenseEnabled As Boolean) As Integer
        Return cp.UpdateSatellite(ProgramCode, ExpirationDate, VerificationDate, LicenseEnabled)
    End Function

End Class
End Namespace
