' Provides a date or time entry field for an eBook document template, pairing a free-text box with
' a date-time picker laid over it. The shared template field decides the mode: plain date, or time
' with the text box hidden and the picker shown as an up-down spinner. Handlers copy values both
' ways, from picker changes into the text and from parsed text into the picker, and reformat the
' text. Each handler first checks and clears the shared bContinua flag and restores it in Finally,
' so events raised by its own edits are skipped.
Namespace eBook
''' <summary>
''' Date and time editor control that takes its settings from a template field and keeps its text
''' box and picker showing the same value.
''' </summary>
Public Class CTRL_FECHA
    Inherits LORVAVEX.MINETRA.WinForms.eBook.CTRL_BASE

    Public Sub New(ByVal Field As CoreFoundation.eBook.BusinessLayer.CLS_Template_Fields,
                   Optional ByVal DocumentUI As Book.CLS_Book_Document = Nothing)
        MyBase.New(DocumentUI)

        InitializeComponent()
        ' Every handler below checks this field for Nothing and does nothing without it.
        m_objField = Field
    End Sub

    Public Overrides Property Editor() As Object
        Get
            ' Falls back to the text box when no editor has been assigned, so EditValue always has
            ' a target.
            If (m_Editor Is Nothing) Then
                m_Editor = txtField
            End If
            Return m_Editor
        End Get
        Set(ByVal Value As Object)
            m_Editor = Value
        End Set
    End Property

    Public Overrides Property EditValue() As Object
        Get
            ' Late-bound call, so whatever object is assigned as Editor must expose an EditValue
            ' member.
            Return Editor.EditValue
        End Get
        Set(ByVal Value As Object)
            Editor.EditValue = Value
        End Set
    End Property

    Public Overrides Sub CtrlBaseLoad()
        ' Lets callers run the same setup as the Load event without the form raising it.
        CTRL_BASE_Load(Me, New System.EventArgs)
    End Sub

    Protected Overrides Sub CTRL_BASE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MyBase.CTRL_BASE_Load(sender, e)

        If bContinua Then

            Try
                bContinua = False
                Cursor = System.Windows.Forms.Cursors.WaitCursor

                If (Not m_objField Is Nothing) Then
                    ' Fields with an Id of zero or less keep the designer layout untouched.
                    If (m_objField.Id > 0) Then

                        With m_objField

                            dtpField.Enabled = Not .Read_Only
                            ' The picker is placed exactly over the text box and given the same
                            ' width, so the two occupy one slot.
                            dtpField.Location = txtField.Location
                            dtpField.Width = txtField.Width
                            ' In date mode the picker is skipped by Tab and the text box takes
                            ' focus; the hour branch below reverses this.
                            dtpField.TabStop = False

                            ' The flag is raised only around this assignment so that
                            ' dtpField_ValueChanged runs and writes the current date or time into
                            ' the text box, then it is cleared again.
                            If (.DefaultValue.Trim = "NOW") Then
                                bContinua = True
                                dtpField.Value = Now
                                bContinua = False
                            End If

                            If .HourType Then
                                dtpField.Format = DateTimePickerFormat.Time
                                If Not (.DefaultValue.Trim = "NOW") Then
                                    ' With no NOW default, the time picker starts at midnight
                                    ' today; the flag is still cleared here, so the text box is
                                    ' not updated.
                                    dtpField.Value = New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0)
                                End If
                                dtpField.ShowUpDown = True
                                txtField.Visible = False
                                dtpField.TabStop = True
                            End If

                            With txtField
                                ' The text box shrinks after the picker took its width. For
                                ' example, a width of 120 gives a picker of 120 and a text box of
                                ' 100, leaving the picker's right 20 pixels showing past the text.
                                .Width = .Width - 20
                                ' The validate button sits one pixel right of the picker's right
                                ' edge, at the picker's height.
                                btcFileValidate.Location = New Point(dtpField.Location.X + dtpField.Width + 1, dtpField.Location.Y)
                                Me.Width = btcFileName.Width + dtpField.Width + btcFileValidate.Width + 5
                            End With

                        End With
                    End If
                End If

            Catch ex As Exception
                MessageBox.Show(String.Format(My.Resources.Mensajes.M7_189, ex.TargetSite.Name, ex.Message), My.Resources.Mensajes.M7_137, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Cursor = System.Windows.Forms.Cursors.Default
                bContinua = True
            End Try
        End If
    End Sub

    Protected Overrides Sub txtField_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtField.Validating
        If bContinua Then
            Try
                bContinua = False
                Cursor = System.Windows.Forms.Cursors.WaitCursor

                ' Not binds looser than >=, so validation is cancelled only when the parse helper
                ' returns -1; it returns 0 on success by default.
                If (Not Se_Valor_Campo_Fecha() >= 0) Then

                    e.Cancel = True
                End If
            Catch
                ' Any unexpected exception is treated as invalid input: the error marker is set
                ' and focus stays in the field.
                epFieldError.SetError(Me, My.Resources.Mensajes.M7_136)
                e.Cancel = True
            Finally
                Cursor = System.Windows.Forms.Cursors.Default
                bContinua = True
            End Try
        End If
    End Sub

    Protected Overrides Sub txtField_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtField.DoubleClick
        If bContinua Then
            Try
                bContinua = False
                Cursor = System.Windows.Forms.Cursors.WaitCursor

                If (Not m_objField Is Nothing) Then

                    ' Double-clicking fills in the current date, or the current time for hour
                    ' fields.
                    txtField.Text = IIf(Not m_objField.HourType, Now.ToShortDateString, Now.ToShortTimeString)
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("({0}) {1}", ex.TargetSite.Name, ex.Message), My.Resources.Mensajes.M7_137, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Cursor = System.Windows.Forms.Cursors.Default
                bContinua = True
            End Try
        End If
    End Sub

    Private Sub dtpField_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpField.DropDown
        If bContinua Then
            Try
                bContinua = False
                Cursor = System.Windows.Forms.Cursors.WaitCursor

                If (Not m_objField Is Nothing) Then

                    With dtpField
                        ' Opening the calendar copies the picker's current value into the text so
                        ' both show the same date.
                        txtField.Text = IIf(Not m_objField.HourType, .Value.ToShortDateString, .Value.ToShortTimeString)
                    End With
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format(My.Resources.Mensajes.M7_141, ex.TargetSite.Name, ex.Message), My.Resources.Mensajes.M7_137, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Cursor = System.Windows.Forms.Cursors.Default
                bContinua = True
            End Try
        End If
    End Sub

    Private Sub dtpField_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpField.Validated
        ' Sends the picker's Validated event through the base text box handler, so both inputs
        ' share one post-validation path.
        MyBase.txtField_Validated(sender, e)
    End Sub

    Private Sub dtpField_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpField.ValueChanged
        If bContinua Then
            Try
                bContinua = False
                Cursor = System.Windows.Forms.Cursors.WaitCursor

                If (Not m_objField Is Nothing) Then

                    With dtpField
                        ' Picker edits are written back as short date or short time text; a change
                        ' caused by the text parse is ignored because that path clears the flag
                        ' first.
                        txtField.Text = IIf(Not m_objField.HourType, .Value.ToShortDateString, .Value.ToShortTimeString)
                    End With
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format(My.Resources.Mensajes.M5_43, ex.TargetSite.Name, ex.Message), My.Resources.Mensajes.M7_137, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Cursor = System.Windows.Forms.Cursors.Default
                bContinua = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Establece el numero de documento (num_doc) y el numero de encabezado en el objeto de enlace con la tabla temporal
    ''' </summary>
    ''' <param name="num_doc"></param>
    ''' <param name="cve_enc"></param>
    Public Overrides Sub SetDocumentNumber(ByVal num_doc As Integer, ByVal cve_enc As Integer)
        MyBase.SetDocumentNumber(num_doc, cve_enc)
        Try
            ' Re-parses the current text after the base records the document numbers, so picker
            ' and text agree. The return value is ignored, and a bad value only shows through the
            ' error provider.
            Se_Valor_Campo_Fecha()
        Catch ex As Exception
            MessageBox.Show(String.Format(My.Resources.Mensajes.M7_138, ex.Message))
        End Try
    End Sub

    Public Overrides Sub ClearControl()
        MyBase.ClearControl()
        If (Not m_objField Is Nothing) Then
            With m_objField
                dtpField.Enabled = Not .Read_Only
                ' Only date fields have their default text reapplied; time fields keep what the
                ' base clear leaves.
                If Not .HourType Then InitDefaultValue(.DefaultValue)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Returns -1 when the text is not a date or parsing throws. Otherwise it falls through and
    ''' returns the Integer default 0, including when the text is blank.
    ''' </summary>
    Private Function Se_Valor_Campo_Fecha() As Integer
        Try
            If (txtField.Text.Trim <> String.Empty AndAlso Not m_objField Is Nothing) Then
                If (IsDate(txtField.Text.Trim)) Then
                    If (Not m_objField.HourType) Then
                        dtpField.Value = Date.Parse(txtField.Text)
                        ' Date text is normalized to day/month/year with two-digit day and month,
                        ' so a single-digit day gains a leading zero.
                        txtField.Text = CDate(txtField.Text).ToString("dd/MM/yyyy", System.Windows.Forms.Application.CurrentCulture)
                    Else
                        dtpField.Value = Date.Parse(txtField.Text)
                        ' Time text is rewritten as short time, so seconds typed by the user are
                        ' dropped from the display.
                        txtField.Text = CDate(txtField.Text).ToShortTimeString
                    End If
                Else
                    epFieldError.SetError(Me, My.Resources.Mensajes.M7_136)
                    ' Resalta el color rojo al control en donde se esta detectando el error
                    txtField.ErrorText = epFieldError.GetError(Me)
                    Return -1
                End If
            End If
        Catch
            Return -1
        End Try
    End Function

    Public Overrides Sub InitDefaultValue(ByVal argParametros As String)
        Dim dt As Date, val As String
        MyBase.InitDefaultValue(argParametros)
        Try
            txtField.Tag = Nothing
            If (Not m_objField Is Nothing) Then
                With m_objField
                    ' Field types other than DATE get only the base initialization.
                    If (.FieldType.Trim.ToUpper = "DATE") Then
                        If (.DefaultValue.Trim.ToUpper = "NOW") Then
                            If (.HourType) Then
                                txtField.Text = Now.ToShortTimeString
                            Else
                                txtField.Text = Now.ToShortDateString
                            End If
                        Else
                            txtField.Text = .DefaultValue
                        End If
                        ' A parameter applies only when the upper-cased string contains the
                        ' reference-by-name prefix, then this control's upper-cased name, then an
                        ' asterisk.
                        If (Not argParametros Is Nothing AndAlso argParametros.Trim <> String.Empty AndAlso InStr(argParametros.Trim.ToUpper, GS_BCParser_ReferenceByName & Me.Name.Trim.ToUpper & "*") > 0) Then
                            val = GetParameterValue(argParametros)

                            If (val.Trim <> String.Empty) Then
                                If (.HourType) Then
                                    dt = Now
                                    ' A bare time value is prefixed with today's short date so
                                    ' IsDate can check it and the picker can receive a full
                                    ' date-time.
                                    If (IsDate(dt.ToShortDateString & " " & val.Trim)) Then
                                        dtpField.Value = Now.ToShortDateString & " " & val.Trim
                                        txtField.Text = val.Trim
                                    End If
                                Else
                                    ' Invalid date values are skipped silently, leaving the
                                    ' default text from above in place.
                                    If (IsDate(val.Trim)) Then
                                        dtpField.Value = val.Trim
                                        txtField.Text = val.Trim
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
            MessageBox.Show(My.Resources.Mensajes.M7_139 & ex.TargetSite.Name & ") " & ex.Message, My.Resources.Mensajes.M7_137, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Overrides Sub InitDefaultValue(ByVal ParameterValues As System.Collections.Hashtable)
        Dim val As Object
        MyBase.InitDefaultValue(ParameterValues)
        Try

            txtField.Tag = Nothing
            If (Not m_objField Is Nothing) Then
                With m_objField
                    If (.FieldType.Trim.ToUpper = "DATE") Then
                        If (.DefaultValue.Trim.ToUpper = "NOW") Then
                            If (.HourType) Then
                                txtField.Text = Now.ToShortTimeString
                            Else
                                txtField.Text = Now.ToShortDateString
                            End If
                        Else
                            txtField.Text = .DefaultValue
                        End If

                        If (Not ParameterValues Is Nothing AndAlso ParameterValues.Count > 0) Then
                            val = GetParameterValue(ParameterValues)
                            If (val IsNot Nothing) Then
                                ' The picker receives the looked-up value directly, while the text
                                ' is replaced only when IsDate accepts it. If the assignment
                                ' throws, the error is reported and the default text stays.
                                dtpField.Value = val


                                If Not .HourType Then
                                    If (IsDate(val)) Then
                                        txtField.Text = CDate(val).ToShortDateString
                                    End If
                                Else
                                    If (IsDate(val)) Then
                                        txtField.Text = CDate(val).ToShortTimeString
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
            MessageBox.Show(My.Resources.Mensajes.M7_139 & ex.TargetSite.Name & ") " & ex.Message, My.Resources.Mensajes.M7_137, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace
