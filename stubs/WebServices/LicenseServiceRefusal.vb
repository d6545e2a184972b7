' Stand-in for the licence services (003 MinetraLicenseService / MinetraMxLicenseService, 006
' LicenseService and LicenseService2012). It refuses everything, whatever it is sent: no licence,
' no projects, False, 0, "DISABLED", empty lists, no key accepted. Only HelloWorld answers, so that
' a client can tell the service is there.

Namespace WebServicesStandIn

    Public Class LicenseServiceRefusal
        Implements ISoapService

        ''' <summary>Operations whose text reply is read as a verdict: they get "DISABLED".</summary>
        Private Shared ReadOnly Verdicts As String() = {"VerifyLicenseExpiration", "SatelliteSerialIsValidForRegister", "PuedeTibrarCFDI", "SetFoliosLicense"}

        ''' <summary>Operations that answer a list: they get an empty one.</summary>
        Private Shared ReadOnly Lists As String() = {"GetProjects", "ListasRFC", "GetProjectSerialKey", "GetTrainingSatellites", "GetTellMeProjects",
                                                     "ObtenCategoriasDeBibliotecas", "ObtenLicenciasBibliotecas", "ObtenProyectosBibliotecas"}

        ''' <summary>Operations that answer yes or no: they get False.</summary>
        Private Shared ReadOnly Flags As String() = {"UpdateProjectVersion", "CanCreateNewProject", "SaveSecurityInfo", "RecoverSecurityCode", "DeleteProject",
                                                     "UnregisterSatellite", "RegisterSatelliteSerialKey", "UpdateVerificationData", "RegisterCFDI",
                                                     "ExisteCFDI", "TieneFoliosActivos"}

        ''' <summary>Operations that answer a number (an id, a count): they get 0.</summary>
        Private Shared ReadOnly Numbers As String() = {"CreateProject", "GetDatabaseUse", "LoadBlacklist", "LoadBlacklistIndividual", "ExistsRFC", "RegisterSatellite",
                                                       "CreateTrainingProject", "GetFoliosLicense", "SaveInfoCambioCFDI33", "RegisterTellMe", "GetProjectDatabaseUses"}

        Public Function Invoke(ByVal operation As XElement) As IEnumerable(Of XElement) Implements ISoapService.Invoke
            Dim name As String = operation.Name.LocalName
            If name = "HelloWorld" Then Return Soap.Result(operation, "Hello World")
            If Verdicts.Contains(name) Then Return Soap.Result(operation, "DISABLED")
            If Flags.Contains(name) Then Return Soap.Result(operation, False)
            If Numbers.Contains(name) Then Return Soap.Result(operation, 0)
            If Lists.Contains(name) Then Return Soap.ResultOf(operation, New XElement() {})
            ' Everything else (licences, projects, serial keys, connection data, tables) gets no
            ' value: the proxy reads Nothing.
            Return New XElement() {}
        End Function

    End Class

End Namespace
