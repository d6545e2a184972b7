' Checks licenses against a remote license service on a background thread and records the results
' locally. Verify chooses the path from the configured satellite product name. With no name, or
' "NULL", it checks the main local license and every stored satellite; otherwise it checks only
' the named satellite. Each check calls the service proxy and treats an expiration reply
' containing "DISABLED" as disabled. It then writes the expiration date, verification date and
' enabled flag back through the business-layer stores. Verification errors are written to the
' console rather than raised to callers.
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.EntityObjects
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.BackgroundTask
Imports System.Threading
Imports System.ServiceModel
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.DataLayer

Namespace Chk_Net.BusinessLayer

#Region "CLS_LicenseVerification"
    Public Class CLS_LicenseVerification
        ''' <summary>
        ''' Holds the single worker thread. Verify starts a new one only when none exists or the
        ''' last has finished, so calls made while a check runs are ignored.
        ''' </summary>
        Private cm As Thread
        Public OnResponse() As System.EventArgs
        ''' <summary>
        ''' Receives a warning when the local license has gone 30 days or more since its last
        ''' verification; when it is Nothing, no warning is raised.
        ''' </summary>
        Public Property Callback As CLS_BackgroundCallBack
        Public Sub Verify()

            Try
                If cm Is Nothing OrElse Not cm.IsAlive Then
                    cm = New Threading.Thread(
                    Sub()
                        ' Whitespace and the literal "NULL", in any letter case, both mean no
                        ' single product is selected.
                        If String.IsNullOrWhiteSpace([GLOBAL].SateliteProductName) OrElse [GLOBAL].SateliteProductName.Equals("NULL", StringComparison.OrdinalIgnoreCase) Then
                            VerifyAllLicenses()
                        Else
                            VerifyProductLicense()
                        End If
                    End Sub)
                    cm.Start()
                End If
            Catch ex As Exception
                ' Only failures in creating or starting the thread reach here, because the thread
                ' body catches its own errors.
                Console.WriteLine(String.Format("ERROR: Server thread -> {0}", ex.Message))
            End Try
        End Sub
        Public Sub VerifyAllLicenses()
            Try
                Dim LocalLicenseBAL As CLS_LocalLicense
                Dim LocalLicenseInfo As CLS_LocalLicenseInfo = Nothing

                Dim LastLocalVerification As DateTime
                Try
                    ' Without a configured serial the local check is skipped, and LocalLicenseInfo
                    ' stays Nothing, so the 30-day warning below is skipped too.
                    If Not String.IsNullOrWhiteSpace([GLOBAL].CONFIG.LicenseSerial) Then
                        LocalLicenseBAL = New CLS_LocalLicense
                        LocalLicenseInfo = LocalLicenseBAL.GetEntityObject()

                        If LocalLicenseInfo IsNot Nothing Then
                            If LocalLicenseInfo.Enabled Then
                                LastLocalVerification = LocalLicenseInfo.LastVerification
                                ' An enabled license already verified today skips the remote
                                ' calls. Exit Try leaves only this inner block, so the 30-day
                                ' check and the satellite loop still run. A disabled license is
                                ' rechecked on every pass.
                                If Date.Compare(DateAndTime.Now.Date, LastLocalVerification.Date) = 0 Then
                                    Exit Try
                                End If
                            End If

                            Dim LocalLicenseServiceClient As CLS_LicenseServiceProxy
                            LocalLicenseServiceClient = New CLS_LicenseServiceProxy

                            LocalLicenseServiceClient.LicenseServiceActive()

                            Dim VerifyLicenseExpirationResult As String = LocalLicenseServiceClient.VerifyLicenseExpiration([GLOBAL].CONFIG.LicenseSerial)
                            Dim LocalLicenseResult As CLS_LicenseInfo = LocalLicenseServiceClient.GetLicense([GLOBAL].CONFIG.LicenseSerial)
                            ' Both service calls finish before any field changes, so a failure in
                            ' either leaves the stored record as it was.
                            LocalLicenseInfo.ExpirationDate = LocalLicenseResult.ExpirationDate
                            LocalLicenseInfo.LastVerification = DateTime.Now
                            ' A reply containing "DISABLED" in any letter case disables the
                            ' license; an empty reply or any other text enables it.
                            If Not String.IsNullOrWhiteSpace(VerifyLicenseExpirationResult) AndAlso VerifyLicenseExpirationResult.ToUpper.Contains("DISABLED") Then
                                LocalLicenseInfo.Enabled = False
                            Else
                                LocalLicenseInfo.Enabled = True
                            End If
                            LocalLicenseBAL.Update(LocalLicenseInfo)

                        End If
                    End If
                Catch ex As Exception
                    Console.WriteLine(String.Format("ERROR: License is invalid -> {0}", ex.Message))
                End Try
                Try
                    ' Date.MinValue marks a license that was never verified, so no warning is
                    ' raised for it.
                    If LocalLicenseInfo IsNot Nothing AndAlso Date.Compare(LocalLicenseInfo.LastVerification, Date.MinValue) <> 0 Then
                        ' CInt rounds to the nearest whole number, so 29.6 days becomes 30 and
                        ' triggers the warning. A verification that just succeeded gives 0.
                        Dim DaysWithoutConnection As Integer = CInt((DateAndTime.Now - LocalLicenseInfo.LastVerification).TotalDays)
                        If DaysWithoutConnection >= 30 AndAlso Callback IsNot Nothing Then '30 Days
                            Callback.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "Without connection d", .MssgGral = "License is not verified", .MssgDet = String.Format("Local License have not been verified in {0} days", DaysWithoutConnection)})
                        End If
                    End If
                Catch

                End Try


                Dim SatelliteBAL As New CLS_SatelliteBAL()
                Dim SatelliteList = SatelliteBAL.GetSatellites
                For Each satelliteInfo In SatelliteList
                    Try
                        If satelliteInfo.LicenseEnabled Then
                            ' Stored dates are written as Date.Now.Date in VerifySatelliteLicense,
                            ' so equality with today means the satellite was already checked
                            ' today. Disabled satellites are always rechecked.
                            If Date.Compare(satelliteInfo.VerificationDate, Date.Now.Date) = 0 Then Continue For
                        End If
                        VerifySatelliteLicense(satelliteInfo)
                    Catch ex As Exception
                        Console.WriteLine(String.Format("ERROR: Verify product licence -> {0}", ex.Message))
                    End Try
                Next
            Catch ex As Exception
                Console.WriteLine(String.Format("ERROR: License is invalid -> {0}", ex.Message))
            End Try
        End Sub
        Public Sub VerifyProductLicense()
            Dim SatelliteInfo As CLS_SatelliteInfo

            Try
                Dim Satbal As New CLS_SatelliteBAL
                SatelliteInfo = Satbal.GetSatellite([GLOBAL].SateliteProductName)
                ' A satellite with no serial key has nothing to verify.
                If SatelliteInfo Is Nothing OrElse String.IsNullOrWhiteSpace(SatelliteInfo.SerialKey) Then
                    Exit Try
                End If
                VerifySatelliteLicense(SatelliteInfo)

            Catch ex As Exception
                Console.WriteLine(String.Format("ERROR: Verify product licence -> {0}", ex.Message))
            End Try
        End Sub
        Private Sub VerifySatelliteLicense(SatelliteInfo As CLS_SatelliteInfo)
            ' Returns quietly when a key is missing. Service failures are not caught here and
            ' reach the caller's handler.
            If String.IsNullOrWhiteSpace(SatelliteInfo.ProgramCode) OrElse String.IsNullOrWhiteSpace(SatelliteInfo.SerialKey) Then Exit Sub
            Dim LicenseServiceClient As New CLS_LicenseServiceProxy

            LicenseServiceClient.LicenseServiceActive()
            Dim VerifyLicenseExpirationResult As String = LicenseServiceClient.VerifyLicenseExpiration(SatelliteInfo.ProgramCode, SatelliteInfo.SerialKey)
            Dim SatelliteSerialKeyInfoResult As CLS_SatelliteSerialKeyInfo = LicenseServiceClient.GetSatelliteSerialKey(SatelliteInfo.ProgramCode, SatelliteInfo.SerialKey)
            Dim SatelliteSerialKeyInfo = SatelliteSerialKeyInfoResult
            Dim LicenseEnabled = SatelliteInfo.LicenseEnabled
            If Not String.IsNullOrWhiteSpace(VerifyLicenseExpirationResult) AndAlso VerifyLicenseExpirationResult.ToUpper.Contains("DISABLED") Then
                LicenseEnabled = False
            Else
                LicenseEnabled = True
            End If
            Dim SatBal As New CLS_SatelliteBAL()
            ' Stores only the date part as the verification date, which is what the same-day test
            ' in VerifyAllLicenses compares against.
            SatBal.UpdateSatellite(SatelliteInfo.ProgramCode, SatelliteSerialKeyInfo.ExpirationDate, Date.Now.Date, LicenseEnabled)
        End Sub
        Public Sub AbortVerification()
            Try
                If cm IsNot Nothing AndAlso cm.IsAlive Then
                    ' Any failure of Abort is swallowed. cm is cleared so the next Verify starts a
                    ' fresh thread.
                    cm.Abort()
                    cm = Nothing
                End If
            Catch

            End Try
        End Sub
    End Class

#End Region

#Region "CLS_LocalLicense"

    Public Class CLS_LocalLicense

        ''' <summary>
        ''' Each instance owns its own data-layer object, and every method delegates to it.
        ''' </summary>
        Private _CLS_LocalLicense_DL As New DataLayer.CLS_LocalLicense


        Public Function GetEntityObject() As CLS_LocalLicenseInfo

            Return _CLS_LocalLicense_DL.GetEntityObject()

        End Function

        Public Function Save(LocalLicenseInfo As CLS_LocalLicenseInfo) As Integer

            ' Returning Nothing from an Integer function gives 0, so a Nothing record yields 0
            ' without reaching the data layer.
            If LocalLicenseInfo Is Nothing Then Return Nothing

            Return _CLS_LocalLicense_DL.Save(LocalLicenseInfo)

        End Function

        ''' <summary>
        ''' Takes a service-side CLS_LicenseInfo rather than the local record and passes it straight
        ''' through.
        ''' </summary>
        Public Function SaveDbMinetraLocal(LicenseInfo As CLS_LicenseInfo) As Integer

            Return _CLS_LocalLicense_DL.SaveDbMinetraLocal(LicenseInfo)

        End Function

        Public Function Update(LocalLicenseInfo As CLS_LocalLicenseInfo) As Integer

            ' Same guard as Save: a Nothing record returns 0.
            If LocalLicenseInfo Is Nothing Then Return Nothing

            Return _CLS_LocalLicense_DL.Update(LocalLicenseInfo)

        End Function

    End Class

#End Region

End Namespace
