Namespace Common.DataLayer
    ''' <summary>
    ''' Data side of the environment variables. The variables are read from the session (GLOBAL)
    ''' and the project variables, so it holds no queries.
    ''' </summary>
    Public Class CLS_EnvironmentVariablesDAL
    End Class
End Namespace
