' Opens eBook elements by numeric id: subsets, reports, dashboards, books, views, OLAP cubes,
' integrator screens, calendars, stored procedures and task lists. Each method creates the
' matching class or form and hands it the id and any parameter Hashtable. The overloads that take
' a session id read values stored in that session through CLS_SESS_VARS. They pack those values
' into a Hashtable under two-digit keys such as PARAM01 or ARG00, then pass it to the Hashtable
' overload of the same method. Every form created here except the wait form is shown with
' ShowDialog, so the call returns only after the user closes it.
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.EVRERA.GLOBAL
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataAccess
Imports LORVAVEX.MINETRA.WinForms.eBOOK.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK
Imports LORVAVEX.MINETRA.WinForms.Common.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataAccess.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks
Namespace eBOOK
Public Class CLS_eBookElement

#Region "Propiedades"

    ''' <summary>
    ''' Read only by ExecuteCube, which assigns it as the cube's MdiParent; the other methods ignore
    ''' it.
    ''' </summary>
    Public Property MdiParentForm As Form

#End Region

#Region "Metodos Publicos"

    ''' <summary>
    ''' Returns whatever PerformSubSet reports for the Hashtable of parameter values.
    ''' </summary>
    Public Function ExecuteSubSet(ByVal SubSetId As Integer, ByVal ParameterValues As Hashtable, Optional ByVal AllowEditLayout As Boolean = False) As Boolean

        Dim oSubset As New CLS_Subset
        Return oSubset.PerformSubSet(SubSetId, ParameterValues, AllowEditLayout)

    End Function
    ''' <summary>
    ''' Same as the overload above, but the subset gets a session id instead of a parameter
    ''' Hashtable.
    ''' </summary>
    Public Function ExecuteSubSet(ByVal SubSetId As Integer, ByVal SessionId As Integer, Optional ByVal AllowEditLayout As Boolean = False) As Boolean

        Dim oSubset As New CLS_Subset
        Return oSubset.PerformSubSet(SubSetId, SessionId, AllowEditLayout)

    End Function
    ''' <summary>
    ''' Returns True whatever PerformReport does; ExecuteDashboard below behaves the same way.
    ''' </summary>
    Public Function ExecuteReport(ByVal ReportId As Integer, ByVal SessionId As Integer) As Boolean

        Dim oReport As New eBook.CLS_Report
        oReport.PerformReport(ReportId, SessionId)

        Return True

    End Function
    Public Function ExecuteDashboard(ByVal ReportId As Integer, ByVal SessionId As Integer) As Boolean

        Dim oDashboard As New CLS_DashboardReal
        oDashboard.PerformDashboard(ReportId, SessionId)

        Return True

    End Function
    Public Function ExecuteProcedure(ByVal ProcedureId As Integer, ByVal SessionId As Integer) As Boolean

        ' Nothing runs unless the id is positive and the session loads with a nonzero id.
        If SessionId > 0 Then

            Dim oSession As New CLS_SESS_VARS(SessionId)

            If oSession.getSessionId <> 0 Then

                Dim Answers As New Hashtable
                Dim SessionPrefix As String = String.Format("", SessionId)
                Dim sql As String
                Dim hasVar As Boolean

                ' When this session variable is present, its value replaces ProcedureId.
                sql = oSession.getVar(String.Format("PROC_{0}", SessionPrefix), hasVar)

                If sql.Length > 0 Then

                    ' Assigning the string to the Integer throws on non-numeric text, and the
                    ' empty Catch then keeps the id that was passed in.
                    Try
                        ProcedureId = sql

                    Catch

                    End Try

                End If

                ' Collects up to nine parameters; c = 3 gives the answer key PARAM03, the same key
                ' the Hashtable overload maps to the third program parameter.
                For c As Integer = 1 To 9

                    sql = oSession.getVar(String.Format("PROC_{0}_{1}", SessionPrefix, String.Format("PARAM{0:00}", c)), hasVar)

                    If sql.Length > 0 Then

                        Try
                            Answers.Add(String.Format("PARAM{0:00}", c), sql)
                        Catch

                        End Try

                    End If

                Next

                ' Hands off to the Hashtable overload below; its result is not used here.
                ExecuteProcedure(ProcedureId, Answers)

            End If

        End If

    End Function
    Public Function ExecuteBook(ByVal BookId As Integer) As Boolean

        Return ExecuteBook(BookId, Nothing)

    End Function
    Public Function ExecuteBook(ByVal BookId As Integer, ByVal ParameterValues As Hashtable) As Boolean

        Dim oBook As New BookForm

        oBook.BookId = BookId
        oBook.ParameterValues = ParameterValues

        ' A document filter key restricts the book to that single document; without the key, or
        ' with Nothing, the whole book opens.
        If Not ParameterValues Is Nothing AndAlso ParameterValues.ContainsKey(c_ACTIONDOCFILTER) Then

            oBook.DocumentNumber = ParameterValues(c_ACTIONDOCFILTER)
            oBook.OnlyOneDocument = True

        End If

        oBook.ShowDialog()

        Return True

    End Function
    Public Function ExecuteView(ByVal ViewId As Integer, ByVal ParameterValues As Hashtable) As Boolean

        Dim oView As New CLS_View(ViewId)

        ' An Id of zero or less means the view was not loaded, so the method returns False without
        ' opening anything.
        If oView.Id > 0 Then

            Dim oBook As New BookForm
            oBook.isView = True
            oBook.BookId = oView.BookId
            oBook.TemplateId = oView.Id
            oBook.ParameterValues = ParameterValues

            ' Unlike ExecuteBook, a document filter here also sets ReadOnly to False for the
            ' single document.
            If ParameterValues.ContainsKey(c_ACTIONDOCFILTER) Then

                oBook.DocumentNumber = ParameterValues(c_ACTIONDOCFILTER)
                oBook.OnlyOneDocument = True
                oBook.ReadOnly = False

            End If

            oBook.ShowDialog()

            Return True

        End If

        Return False

    End Function
    Public Function ExecuteCube(ByVal CubeId As Integer) As Boolean

        Dim oCube As New CLS_OLAPCube
        ' oCube2 refers to the same object as oCube, so MdiParent and OlapCubeId are both set on
        ' one instance before PerformOlapCube runs.
        Dim oCube2 As CLS_OLAPCube = oCube
        oCube2.MdiParent = MdiParentForm
        oCube.OlapCubeId = CubeId
        oCube.PerformOlapCube()
        ' Returns False even after the cube has been performed.
        Return False

    End Function
    ''' <summary>
    ''' Each integrator overload returns True whatever result the dialog gives.
    ''' </summary>
    Public Function ExecuteIntegrador(ByVal IdIntegrador As Integer, ByVal IdCliente As Integer) As Boolean

        Dim frm As New xEBC850010

        frm.idConfigIntegrador = IdIntegrador
        frm.ClientId = IdCliente
        Dim result As DialogResult = frm.ShowDialog()

        Return True

    End Function
    Public Function ExecuteIntegrador(ByVal IdIntegrador As Integer) As Boolean

        Dim frm As New IntegratorConfigForm

        frm.idConfiguracion = IdIntegrador
        Dim result As DialogResult = frm.ShowDialog()

        Return True

    End Function
    Public Function ExecuteIntegrador2(ByVal IdIntegrador As Integer, ByVal IdRegistro As Integer) As Boolean

        Dim frm As New IntegratorForm

        frm.IntegratorId = IdIntegrador
        frm.SelectedId = IdRegistro
        Dim result As DialogResult = frm.ShowDialog()

        Return True

    End Function
    Public Function ExecuteIntegrador2(ByVal IdIntegrador As Integer) As Boolean

        Dim frm As New xEBC860020

        frm.CTRL_Integrator1.idConfigIntegrador = IdIntegrador
        Dim result As DialogResult = frm.ShowDialog()

        Return True

    End Function
    Public Function ExecuteCtrlCalendario(ByVal idCalendario As Integer) As Boolean

        Return ExecuteCtrlCalendario(idCalendario, Nothing)

    End Function
    Public Function ExecuteCtrlCalendario(ByVal idCalendario As Integer, ByVal ParameterValues As Hashtable) As Boolean

        Try

            ' Builds the filter list from the calendar id and ParameterValues, which is Nothing
            ' when called from the one-argument overload.
            Dim filtersInput As List(Of CLS_Schedules.FilterInput) = CLS_Schedules.GetFiltersInput(idCalendario, ParameterValues)

            CLS_Schedules.ShowSchedule(idCalendario, filtersInput)
            Return True

        Catch ex As Exception

            ' Any exception from building filters or showing the schedule is shown in a message
            ' box and turned into False, so callers never see it.
            MessageBox.Show(String.Format("Se presento el siguiente error: {0}", ex.Message), c_EXECPROC, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False

        End Try

    End Function
    Public Function ExecuteProcedure(ByVal IdProcedure As Integer, ByVal Answers As Hashtable) As Boolean

        Dim oBal_ProcedureDb As New CLS_ProceduresDbBAL
        Dim oBal_ProgramParameters As New CLS_ProgramParametersBAL
        Dim oInfo_ProcedureDb As CLS_ProceduresDbInfo = oBal_ProcedureDb.GetEntityObjects(IdProcedure)
        Dim oInfo_ProgramParameters As List(Of CLS_ProgramParametersInfo) = oBal_ProgramParameters.GetEntityObjectsList(IdProcedure)

        ' Procedures with defined parameters go through the parameter form; procedures without
        ' parameters are executed directly with Answers as arguments.
        If Not oInfo_ProgramParameters Is Nothing AndAlso oInfo_ProgramParameters.Count > 0 Then

            'Paso Respuestas iniciales
            If Not Answers Is Nothing AndAlso Answers.Count > 0 Then

                ' Answers are matched by position: parameter i receives key PARAM{i+1}, so i = 0
                ' reads PARAM01, and a missing key leaves that parameter's stored default.
                For i As Integer = 0 To oInfo_ProgramParameters.Count - 1

                    Dim key As String = String.Format("PARAM{0:00}", i + 1)

                    If oInfo_ProgramParameters.Count > i AndAlso Answers.ContainsKey(key) Then

                        oInfo_ProgramParameters(i).DefaultValue = Answers(key)

                    End If

                Next

            End If

            ' Confirmation is asked only for interactive procedures that have parameters; the
            ' direct path below never asks.
            If oInfo_ProcedureDb.InteractiveMode Then

                If Not String.IsNullOrEmpty(oInfo_ProcedureDb.ConfirmationMenssage) Then

                    Dim oMsg As DialogResult = MessageBox.Show(oInfo_ProcedureDb.ConfirmationMenssage, c_EXECPROC, MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                    If oMsg <> DialogResult.Yes Then

                        ' Exit Function here returns False, the default value of a Boolean
                        ' function.
                        Exit Function

                    End If

                End If

            End If

            ' The form gets the procedure info and the prefilled parameter list, and Using
            ' disposes it once the dialog closes.
            Using ofrm As New xEBD190010

                ofrm.ProcedureInfo = oInfo_ProcedureDb
                ofrm.ProgramParameters = oInfo_ProgramParameters
                ofrm.ShowDialog()

            End Using

        Else

            Dim xWait As New xWaitForm

            ' DoEvents lets the wait form paint before the blocking database call.
            xWait.Show()
            Application.DoEvents()
            Try
                SqlHelper.ExecuteStoredProcedure(String.Format("EXEC {0}", oInfo_ProcedureDb.Name), Answers, CONFIG.SystemConnectionString, 0)
            Finally
                ' Finally closes the wait form even when execution throws; the exception then
                ' propagates and the success message below is skipped.
                xWait.Close()
            End Try

            MessageBox.Show("El procedimiento a sido ejecutado.", c_EXECPROC, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

        Return True

    End Function
    Public Function ExecuteTaskList(ByVal TaskListId As Integer, ByVal SessionId As Integer) As Boolean

        ' As in the procedure overload, nothing runs unless the id is positive and the session
        ' loads with a nonzero id.
        If SessionId > 0 Then

            Dim oSession As New CLS_SESS_VARS(SessionId)

            If oSession.getSessionId <> 0 Then

                Dim Answers As New Hashtable
                Dim SessionPrefix As String = String.Format("", SessionId)
                Dim sql As String
                Dim hasVar As Boolean

                ' c runs 0 to 9, so session variable GLOBAL_VARIABLES_ARG_0 is stored under ARG00;
                ' the unpadded session name becomes a two-digit key.
                For c As Integer = 0 To 9

                    sql = oSession.getVar(String.Format("GLOBAL_VARIABLES_{0}", String.Format("ARG_{0}", CStr(c))), hasVar)

                    If sql.Length > 0 Then

                        Try
                            Answers.Add(String.Format("ARG{0:00}", c), sql)
                        Catch

                        End Try

                    End If

                Next

                ExecuteTaskList(TaskListId, Answers)

            End If

        End If

    End Function
    Public Function ExecuteTaskList(ByVal IdTaskList As Integer, ByVal Answers As Hashtable) As Boolean

        Using frm As New xEBP180010

            frm.TaskList_Id = IdTaskList

            ' With Nothing or an empty table, Global_Variables is left unset on the form.
            If Not Answers Is Nothing AndAlso Answers.Count > 0 Then

                Dim oGlobal_Variables As New List(Of String)

                ' The values go into the array in ordinal order of the Hashtable's keys, so ARG00
                ' comes before ARG01 and so on.
                For c As Integer = 0 To Answers.Count - 1

                    ' Values are placed by position, so gaps close up: with only ARG00 and ARG02
                    ' present, the array has two items and ARG02's value sits at index 1.
                    oGlobal_Variables.Add(Answers(Answers.Keys.Cast(Of Object).OrderBy(Function(k) k.ToString(), StringComparer.Ordinal).ElementAtOrDefault(c)))

                Next

                frm.Global_Variables = oGlobal_Variables.ToArray()

            End If

            frm.ShowDialog()

        End Using

        Return True

    End Function

#End Region

End Class
End Namespace
