Namespace Common.Classes
    ''' <summary>
    ''' Shared helpers that show the text-entry and date-entry forms and hand back what the user
    ''' entered.
    ''' </summary>
    Public Class CLS_OpenCommonDialogs

#Region "Text Parameter Dialog"
        ''' <summary>
        ''' Opens the text parameter dialog 
        ''' </summary>
        ''' <param name="Instructions">A string that contains the instruction to be displayed on the dialog.</param>
        ''' <param name="Prompt">A string that contains the prompt to be displayed on the dialog.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function PerformTextParameterDialog(ByVal Instructions As String, ByVal Prompt As String, ByVal TextLength As Integer, ByVal NotAllowedNames As List(Of String)) As String

            ' Stays empty unless the form closes with OK.
            Dim Entry As String = String.Empty

            Using oForm As New Forms.xSaveAs
                With oForm
                    'set the instructions 
                    .InstructionsLabelControl.Text = Instructions
                    'set the prompt
                    .PromptLayoutControlItem.Text = Prompt
                    .TextEdit.Properties.MaxLength = TextLength
                    'set the not allowed names
                    .NotAllowedNames = NotAllowedNames
                    If .ShowDialog = DialogResult.OK Then
                        Entry = .SelectedName
                    End If
                End With
            End Using

            Return Entry

        End Function
#End Region

#Region "Date Parameter"
        ''' <summary>
        ''' Opens the date parameter dialog 
        ''' </summary>
        ''' <param name="Instructions">A string that contains the instruction to be displayed on the dialog.</param>
        ''' <param name="Prompt">A string that contains the prompt to be displayed on the dialog.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function PerformDateParameterDialog(ByVal Instructions As String, ByVal Prompt As String) As String

            Dim SelectedDate As DateTime

            Using oForm As New Forms.SimpleDateSelection
                With oForm
                    'set the instructions 
                    .InstructionsLabelControl.Text = Instructions
                    'set the prompt
                    .SimpleDateEntryLayoutControlItem.Text = Prompt
                    If .ShowDialog = DialogResult.OK Then
                        SelectedDate = CDate(.SelectedDate)
                    Else
                        Return String.Empty
                    End If
                End With
            End Using

            ' On cancel an empty string is returned above. The implicit Date-to-String conversion
            ' uses the current culture.
            Return SelectedDate

        End Function
#End Region
        ''' <summary>
        ''' Opens the text parameter dialog 
        ''' </summary>
        ''' <param name="Instructions">A string that contains the instruction to be displayed on the dialog.</param>
        ''' <param name="Prompt">A string that contains the prompt to be displayed on the dialog.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function PerformTextParameterDialog(ByVal Instructions As String, ByVal Prompt As String, ByVal TextLength As Integer, ByVal NotAllowedNames As List(Of String), ByVal DefaultValue As String) As String

            Dim Entry As String = String.Empty

            Using oForm As New Forms.xSaveAs
                With oForm
                    'set the instructions 
                    .InstructionsLabelControl.Text = Instructions
                    'set the prompt
                    .PromptLayoutControlItem.Text = Prompt
                    .TextEdit.Properties.MaxLength = TextLength
                    ' Prefills the editor with DefaultValue. Otherwise this works the same as the
                    ' overload above.
                    .TextEdit.Text = DefaultValue
                    'set the not allowed names
                    .NotAllowedNames = NotAllowedNames
                    If .ShowDialog = DialogResult.OK Then
                        Entry = .SelectedName
                    End If
                End With
            End Using

            Return Entry

        End Function

    End Class
End Namespace
