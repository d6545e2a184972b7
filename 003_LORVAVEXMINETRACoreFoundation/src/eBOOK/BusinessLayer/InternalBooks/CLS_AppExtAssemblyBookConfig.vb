Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace eBook.BusinessLayer.InternalBooks
    ''' <summary>
    ''' The app-extension books installed in a project: one row per extension (by its assembly
    ''' name) in iAppExtAssemblyConfig of the project's System (eBook) database.
    ''' </summary>
    Public Class CLS_AppExtAssemblyBookConfig

        ''' <summary>The names of the extensions installed in the project of the configuration.</summary>
        Public Shared Function GetInstalledAssemblies(ByVal Config As CLS_Config99) As List(Of String)
            Dim Names As New List(Of String)
            If Config Is Nothing Then Return Names
            For Each Row As DataRow In DB.Table("SELECT AssemblyName FROM iAppExtAssemblyConfig ORDER BY AssemblyName", Config.SystemConnectionString).Rows
                Names.Add(DB.Str(Row, "AssemblyName"))
            Next
            Return Names
        End Function

        ''' <summary>Records the extension as installed in the project of GLOBAL.CONFIG.</summary>
        Friend Sub SaveAssemblyInformation(ByVal AssemblyName As String)
            Dim Cs As String = [GLOBAL].CONFIG.SystemConnectionString
            If DB.Exec("UPDATE iAppExtAssemblyConfig SET InstallDate = @Date WHERE AssemblyName = @Name", Cs, DB.P("@Date", Date.Now), DB.P("@Name", AssemblyName)) = 0 Then
                DB.Exec("INSERT INTO iAppExtAssemblyConfig (AssemblyName, InstallDate) VALUES (@Name, @Date)", Cs, DB.P("@Name", AssemblyName), DB.P("@Date", Date.Now))
            End If
        End Sub

        ''' <summary>Removes the extension's installed record from the project of GLOBAL.CONFIG.</summary>
        Public Function DeleteAssemblyInformation(ByVal AssemblyName As String) As Integer
            Return DB.Exec("DELETE FROM iAppExtAssemblyConfig WHERE AssemblyName = @Name", [GLOBAL].CONFIG.SystemConnectionString, DB.P("@Name", AssemblyName))
        End Function
    End Class
End Namespace
