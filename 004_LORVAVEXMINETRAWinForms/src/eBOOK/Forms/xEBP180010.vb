Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer

Namespace eBook.Forms
    ''' <summary>
    ''' A task list opened as a menu element: its steps in order with their state and last run.
    ''' Iniciar starts a run of the list (a session holding the global variables as its parameters);
    ''' closing the window closes that session.
    ''' </summary>
    Public Class xEBP180010
        Inherits System.Windows.Forms.Form

        Public Property TaskList_Id As Integer
        Public Property Global_Variables As String()

        Public ReadOnly StepsList As New ListView With {.Name = "StepsList", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        Public ReadOnly StartButton As New Button With {.Name = "StartButton", .Text = "Iniciar", .Dock = DockStyle.Bottom}
        Private TaskList As CLS_TaskList

        Public Sub New()
            Name = "xEBP180010"
            Size = New Size(600, 400)
            StartPosition = FormStartPosition.CenterParent
            StepsList.Columns.Add("Paso", 50)
            StepsList.Columns.Add("Descripción", 260)
            StepsList.Columns.Add("Estado", 120)
            StepsList.Columns.Add("Última ejecución", 140)
            Controls.Add(StepsList)
            Controls.Add(StartButton)
        End Sub

        Private Sub xEBP180010_Load(sender As Object, e As EventArgs) Handles Me.Load
            TaskList = New CLS_TaskList(TaskList_Id)
            Text = TaskList.Name
            For i As Integer = 0 To TaskList.NbrItems - 1
                StepsList.Items.Add(New ListViewItem({CStr(i + 1), TaskList.ItemDesc(i), TaskList.StringItemRunStatus(i), TaskList.ItemLastRun(i).ToString(CLS_TaskList.DateFormat)}))
            Next
            StartButton.Enabled = TaskList.NbrItems > 0
            AddHandler StartButton.Click, Sub()
                                              TaskList.InitTaskListExecution(Global_Variables)
                                              StartButton.Enabled = False
                                          End Sub
        End Sub

        Private Sub xEBP180010_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
            If TaskList IsNot Nothing Then TaskList.CloseSession()
        End Sub
    End Class
End Namespace
