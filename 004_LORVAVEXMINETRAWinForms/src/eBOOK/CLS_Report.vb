Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace eBOOK
    ''' <summary>
    ''' Runs reports. LoadReportAnswers asks a report's questions (its filter variables) in one
    ''' dialog and gives the answers keyed by variable name.
    ''' </summary>
    Partial Public Class CLS_Report

        ''' <summary>
        ''' Shows the questions (prompt and an editor per question, filled with its default value) in
        ''' a dialog owned by Owner. On OK returns the answers keyed by FilterName (any case), and
        ''' Answers receives them in the order of the questions; a DATE question answers a Date, INT
        ''' an Integer, DOUBLE a Decimal, any other type its text. On Cancel returns Nothing and
        ''' sets AllAnswered to False. No questions: an empty table without a dialog.
        ''' </summary>
        Public Shared Function LoadReportAnswers(ByVal Owner As Form, ByVal Questions As List(Of CLS_ReportQuestionInfo), ByVal Answers As ArrayList, ByRef AllAnswered As Boolean) As Hashtable
            Dim result As New Hashtable(StringComparer.OrdinalIgnoreCase)
            If Questions Is Nothing OrElse Questions.Count = 0 Then Return result

            Using dlg As New Form With {.Name = "ReportQuestionsForm", .Text = "Parameters", .FormBorderStyle = FormBorderStyle.FixedDialog,
                                        .StartPosition = FormStartPosition.CenterParent, .MinimizeBox = False, .MaximizeBox = False,
                                        .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
                Dim table As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Dock = DockStyle.Fill, .Padding = New Padding(8)}
                Dim editors As New List(Of Control)
                For Each q In Questions
                    table.Controls.Add(New Label With {.Text = If(String.IsNullOrEmpty(q.FilterPrompt), q.FilterName, q.FilterPrompt), .AutoSize = True, .Anchor = AnchorStyles.Left})
                    Dim editor As Control
                    If String.Equals(q.FieldType, "DATE", StringComparison.OrdinalIgnoreCase) Then
                        Dim d As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
                        Dim dv As Date
                        If Date.TryParse(q.DefaultValue, dv) Then d.Value = dv
                        editor = d
                    Else
                        editor = New TextBox With {.Text = If(q.DefaultValue, String.Empty)}
                    End If
                    editor.Name = q.FilterName
                    editor.Width = 200
                    editor.Enabled = Not q.SoloLectura
                    table.Controls.Add(editor)
                    editors.Add(editor)
                Next
                Dim ok As New Button With {.Name = "OkButton", .Text = "OK", .DialogResult = DialogResult.OK}
                Dim cancel As New Button With {.Name = "CancelButton", .Text = "Cancel", .DialogResult = DialogResult.Cancel}
                Dim buttons As New FlowLayoutPanel With {.AutoSize = True, .FlowDirection = FlowDirection.RightToLeft, .Dock = DockStyle.Fill}
                buttons.Controls.Add(cancel)
                buttons.Controls.Add(ok)
                table.Controls.Add(buttons)
                table.SetColumnSpan(buttons, 2)
                dlg.Controls.Add(table)
                dlg.AcceptButton = ok
                dlg.CancelButton = cancel

                If dlg.ShowDialog(Owner) <> DialogResult.OK Then
                    AllAnswered = False
                    Return Nothing
                End If

                For i As Integer = 0 To Questions.Count - 1
                    Dim q = Questions(i)
                    Dim value As Object
                    Dim picker = TryCast(editors(i), DateTimePicker)
                    If picker IsNot Nothing Then
                        value = picker.Value.Date
                    Else
                        Dim text As String = editors(i).Text
                        Select Case If(q.FieldType, String.Empty).ToUpperInvariant()
                            Case "INT" : value = If(IsNumeric(text), CObj(CInt(text)), text)
                            Case "DOUBLE" : value = If(IsNumeric(text), CObj(CDec(text)), text)
                            Case Else : value = text
                        End Select
                    End If
                    result(q.FilterName) = value
                    If Answers IsNot Nothing Then Answers.Add(value)
                Next
            End Using
            Return result
        End Function

    End Class
End Namespace
