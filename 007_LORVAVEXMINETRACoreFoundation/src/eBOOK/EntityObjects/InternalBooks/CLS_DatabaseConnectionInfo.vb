' Carries the settings for one database connection, with every string starting as String.Empty and
' a nested class naming the stored column for each property.
Namespace eBook.EntityObjects.InternalBooks
    ''' <summary>
    ''' Agrupa la informacion de la conexion a la base de datos del sistema MINETRA.
    ''' </summary>
    Public Class CLS_DatabaseConnectionInfo

#Region "Enumerations"

        ''' <summary>
        ''' SQL is the only member and equals 0, so a new instance's DatabaseType, which defaults to
        ''' 0, is already SQL.
        ''' </summary>
        Enum eDatabaseType
            [SQL] = 0
        End Enum

#End Region

        Public Property Id As Integer
        Public Property ProgramName As String = String.Empty
        Public Property ProgramSectionName As String = String.Empty
        Public Property DatabaseType As eDatabaseType
        Public Property Server As String = String.Empty
        Public Property Database As String = String.Empty
        Public Property UserName As String = String.Empty
        Public Property Password As String = String.Empty

        Public Class FieldName
            ''' <summary>
            ''' Id maps to the column num_doc, while every other property maps to its own name with
            ''' an e prefix.
            ''' </summary>
            Public Const Id As String = "num_doc"
            Public Const ProgramName As String = "eProgramName"
            Public Const ProgramSectionName As String = "eProgramSectionName"
            Public Const DatabaseType As String = "eDatabaseType"
            Public Const Server As String = "eServer"
            Public Const Database As String = "eDatabase"
            Public Const UserName As String = "eUserName"
            Public Const Password As String = "ePassword"
        End Class

    End Class
End Namespace
