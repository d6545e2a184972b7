' Module-wide helpers. SMTP settings are initialized when the module is first used. GetDataTable
' overloads check their inputs and forward to the data-access Functions library. A helper strips
' listed characters from a string. Every helper writes any exception message to the console before
' throwing it again.
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports System.Drawing.Printing
Imports LORVAVEX.EVRERA.Classes.SolutionDirs
Imports System.Reflection
Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.MINETRA.CoreFoundation.Common.EntityObjects

Namespace Common.BusinessLayer
Public Module ModCommonFunctions

    Public LorvavexSmtpServer As String = mb.a(-2026282429)
    Public LorvavexSmtpPort As Integer = 587
    ''' <summary>
    ''' Login and password are decrypted by AES256_Decrypt during module initialization. A
    ''' decryption failure would therefore surface the first time any member of this module is
    ''' touched.
    ''' </summary>
    Public LorvavexSmtpLogin As String = EVRERA.BusinessLayer.CLS_Encryption.AES256_Decrypt(mb.a(-2026282386))
    Public LorvavexSmtpPass As String = EVRERA.BusinessLayer.CLS_Encryption.AES256_Decrypt(mb.a(-2026282565))

    ''' <summary>
    ''' Returns Nothing without querying when the statement or connection string is Nothing, empty
    ''' or whitespace. ProgressValue and ProgressMaximum are passed ByRef, so the library can write
    ''' progress back into the caller's variables.
    ''' </summary>
    Public Function GetDataTable(ByVal SQLStatement As String, ByVal ConnectionString As String,
                                 ByRef ProgressValue As Integer, ByRef ProgressMaximum As Integer) As DataTable
        Dim dt As DataTable = Nothing
        Try
            If SQLStatement Is Nothing OrElse SQLStatement.Trim() = String.Empty Then Return Nothing
            If ConnectionString Is Nothing OrElse ConnectionString.Trim() = String.Empty Then Return Nothing
            ''________________________________________________________________________________________________
            dt = Functions.GetDataTable(SQLStatement, ConnectionString, ProgressValue, ProgressMaximum)
            ''________________________________________________________________________________________________
            Return dt
        Catch ex As Exception
            Console.WriteLine(mb.a(-2026282510) & ex.Message)
            ' Throw ex throws the same exception object again, but its stack trace restarts at
            ' this line.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Checks inputs the same way as the progress overload, but reports no progress.
    ''' </summary>
    Public Function GetDataTable(ByVal SQLStatement As String, ByVal ConnectionString As String) As DataTable
        Dim dt As DataTable = Nothing
        Try
            If SQLStatement Is Nothing OrElse SQLStatement.Trim() = String.Empty Then Return Nothing
            If ConnectionString Is Nothing OrElse ConnectionString.Trim() = String.Empty Then Return Nothing
            ''________________________________________________________________________________________________
            dt = Functions.GetDataTable(SQLStatement, ConnectionString)
            ''________________________________________________________________________________________________
            Return dt
        Catch ex As Exception
            Console.WriteLine(mb.a(-2026282510) & ex.Message)
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Uses IsNullOrEmpty instead of trimming, so a whitespace-only table name or connection string
    ''' is passed on. Fields and FilterString are not checked before the call.
    ''' </summary>
    Public Function GetDataTable(ByVal Fields As List(Of String), ByVal TableName As String,
                                 ByVal FilterString As String, ByVal ConnectionString As String,
                                 ByRef ProgressValue As Integer, ByRef ProgressMaximum As Integer) As DataTable
        Dim dt As DataTable = Nothing
        Try
            If String.IsNullOrEmpty(TableName) Then Return Nothing
            If String.IsNullOrEmpty(ConnectionString) Then Return Nothing
            ''________________________________________________________________________________________________
            dt = Functions.GetDataTable(Fields, TableName, FilterString, ConnectionString, ProgressValue, ProgressMaximum)
            ''________________________________________________________________________________________________
            Return dt
        Catch ex As Exception
            Console.WriteLine(mb.a(-2026282510) & ex.Message)
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Removes every occurrence of each listed character in turn. For example, "a-b_c" with "-_"
    ''' becomes "a_bc" after the first pass and "abc" after the second. A Nothing or empty list
    ''' returns the source unchanged.
    ''' </summary>
    Public Function RemoveNotAllowedChars(ByVal stringSource As String, ByVal NotAllowedChars As String) As String
        Dim i As Integer
        Try
            If Not String.IsNullOrEmpty(NotAllowedChars) Then
                For i = 0 To NotAllowedChars.Length - 1
                    stringSource = Replace(stringSource, NotAllowedChars.Chars(i).ToString, "")
                Next
            End If
            Return stringSource
        Catch ex As Exception
            Console.WriteLine(mb.a(-2026282742) & ex.Message)
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Members take the values 0, 1 and 2 in declaration order, so reordering them changes any
    ''' stored numeric value.
    ''' </summary>
    Public Enum Systems
        eBook
        Estuder
        Password
    End Enum

End Module
End Namespace
