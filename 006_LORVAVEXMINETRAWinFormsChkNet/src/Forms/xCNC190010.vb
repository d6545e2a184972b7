Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.WinForms.Common.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects

Namespace Forms
''' <summary>
''' Shows a project's configuration (name, code, and the server, login and name of its three
''' databases); when not ReadOnly, Save writes the fields back into ProjectInfo.
''' </summary>
Public Class xCNC190010
    Inherits eBookGeneralRibbonForm

    Public Property ProjectInfo As CLS_ProjectInfo
    Public Property [ReadOnly] As Boolean
    Public Property LicenseServiceProxy As CLS_LicenseServiceProxy

    ''' <summary>
    ''' Each name is a property of CLS_ProjectInfo that is read and written by name through
    ''' CallByName. The list order is the row order on screen. A name that is not a property of the
    ''' object makes Load or Save throw a missing-member error.
    ''' </summary>
    Private Shared ReadOnly Fields As String() = {"ConfigurationName", "ProjectKey", "PasswordServer", "PasswordUser", "PasswordDatabase",
                                                  "EstuderServer", "EstuderUser", "EstuderDatabase", "EbookServer", "EbookUser", "EbookDatabase", "Exe_Version"}
    ''' <summary>
    ''' Maps each field name to its TextEdit, filled in by New, so Load and Save find the edits by
    ''' the same names.
    ''' </summary>
    Private ReadOnly Edits As New Dictionary(Of String, TextEdit)
    Friend WithEvents bSave As New SimpleButton() With {.Text = "Save"}
    Friend WithEvents bClose As New SimpleButton() With {.Text = "Close", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Project"
        Name = "xCNC190010"
        ClientSize = New Drawing.Size(460, 620)
        ' Row i puts its label at y = 12 + i * 28 and its edit at 10 + i * 28. With 12 fields, the
        ' buttons land at 12 + 12 * 28 = 348.
        For i As Integer = 0 To Fields.Length - 1
            ClientPanel.Controls.Add(New LabelControl() With {.Text = Fields(i), .Location = New Drawing.Point(10, 12 + i * 28), .Size = New Drawing.Size(130, 20)})
            Dim edit As New TextEdit() With {.Name = Fields(i) & "TextEdit", .Location = New Drawing.Point(145, 10 + i * 28), .Size = New Drawing.Size(290, 20)}
            Edits(Fields(i)) = edit
            ClientPanel.Controls.Add(edit)
        Next
        bSave.Location = New Drawing.Point(280, 12 + Fields.Length * 28)
        bClose.Location = New Drawing.Point(360, 12 + Fields.Length * 28)
        ClientPanel.Controls.AddRange(New Control() {bSave, bClose})
        ' Escape and the Close button both end the dialog with Cancel and write nothing back.
        CancelButton = bClose
    End Sub

    Private Sub xCNC190010_Load(sender As Object, e As EventArgs) Handles Me.Load
        FormNameBarStaticItem.Caption = Name
        For Each field As String In Fields
            ' ProjectInfo must be set before the form loads. A property that returns Nothing is
            ' shown as empty text.
            Dim value As Object = CallByName(ProjectInfo, field, CallType.Get)
            Edits(field).Text = If(value Is Nothing, String.Empty, value.ToString())
            Edits(field).Properties.ReadOnly = Me.ReadOnly
        Next
        ' In ReadOnly mode every edit is locked and Save is hidden, so nothing is written back.
        bSave.Visible = Not Me.ReadOnly
    End Sub

    Private Sub bSave_Click(sender As Object, e As EventArgs) Handles bSave.Click
        For Each field As String In Fields
            ' Fields are assigned in list order. If a text cannot be converted to its property's
            ' type, the assignment throws, and the fields before it are already changed.
            CallByName(ProjectInfo, field, CallType.Let, Edits(field).Text)
        Next
        ' OK tells the caller that ProjectInfo now holds the edited values.
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
End Namespace
