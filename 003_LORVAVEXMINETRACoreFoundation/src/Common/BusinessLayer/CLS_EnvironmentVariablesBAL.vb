' Resolves environment-variable values. The project code and project name are read from
' project-variable storage, and every other variable goes to the shared CLS_EnvironmentVariables
' lookup. Any exception is written to the console and thrown again as a new Exception carrying a
' formatted message.
Imports LORVAVEX.MINETRA.CoreFoundation.Common.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Common.EntityObjects.CLS_EnvironmentVariables
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

Namespace Common.BusinessLayer
Public Class CLS_EnvironmentVariablesBAL

    Private ev As New DataLayer.CLS_EnvironmentVariablesDAL

    Public Const TemplateVersion As String = "1.0.0.0"
    Public Const BookName As String = "EnvironmentVariables"

    Public Property ConnectionString As String

    Public Function GetEnvironmentVariableValue(ByVal Variable As eVariable) As Object
        Try
            ' Or evaluates both enum comparisons, which gives the same result as OrElse here
            ' because neither has side effects.
            If Variable = eVariable.MINETRA_ProjectCode Or Variable = eVariable.MINETRA_ProjectName Then
                Dim projVariable As New CLS_ProjectVariableBAL
                Select Case Variable
                    Case eVariable.MINETRA_ProjectCode
                        ' Both project lookups pass the same first two arguments and differ only
                        ' in the third. NumeroValue is returned for the name as well as for the
                        ' code.
                        Dim appProjectCode As CLS_ProjectVariableInfo = projVariable.GetProjectVariable(mb.a(-2026282253), mb.a(-2026282253), mb.a(-2026282267))
                        If Not appProjectCode Is Nothing Then
                            Return appProjectCode.NumeroValue
                        End If
                        ' A missing project variable record gives Nothing rather than an
                        ' exception.
                        Return Nothing

                    Case eVariable.MINETRA_ProjectName
                        Dim appProjectName As CLS_ProjectVariableInfo = projVariable.GetProjectVariable(mb.a(-2026282253), mb.a(-2026282253), mb.a(-2026282476))
                        If Not appProjectName Is Nothing Then
                            Return appProjectName.NumeroValue
                        End If
                        Return Nothing

                    ' Any other value falls through to the final Return Nothing.
                    Case Else

                End Select
            Else
                Return CLS_EnvironmentVariables.GetEnvironmentVariableValue(Variable)
            End If
        Catch ex As Exception
            ' Only the original message text is carried over; the new exception is built from this
            ' string alone.
            Dim errorMessage As String = String.Format(mb.a(-2026282494), ex.Message)
            Console.WriteLine(errorMessage)
            Throw New Exception(errorMessage)
        End Try
        Return Nothing
    End Function

End Class
End Namespace
