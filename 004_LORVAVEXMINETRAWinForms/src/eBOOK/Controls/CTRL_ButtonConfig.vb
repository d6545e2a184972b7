Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks

Namespace eBook
    ''' <summary>
    ''' Editor of one process button (CLS_ButtonInfo): the general group (program, section, code,
    ''' order) and the process group (prompt, description, kind, stored procedure, program and
    ''' parameters, icon, enabled, refresh after running). Save stores it in the process book.
    ''' </summary>
    Public Class CTRL_ButtonConfig
        Inherits System.Windows.Forms.UserControl

        Private _ProcessInfo As CLS_ButtonInfo
        Public ReadOnly GeneralInfoGroup As New GroupBox() With {.Name = "GeneralInfoGroup", .Text = "Información general", .Dock = DockStyle.Top, .Height = 150}
        Public ReadOnly ProcessGroup As New GroupBox() With {.Name = "ProcessGroup", .Text = "Proceso", .Dock = DockStyle.Fill}
        ''' <summary>The program name editor and its caption.</summary>
        Public ReadOnly laiProgramName As New Panel() With {.Name = "laiProgramName", .Height = 26, .Dock = DockStyle.Top}

        ''' <summary>Where Save reports its result (may be Nothing).</summary>
        Public Property StatusBar As DevExpress.XtraBars.Ribbon.RibbonStatusBar

        ''' <summary>
        ''' The editors are created here with no references kept. Later code finds each one through
        ''' EditorOf by its Name, so every Name must be unique in the control and match the strings
        ''' used in ProcessInfo and Save.
        ''' </summary>
        Public Sub New()
            Dim program As New ComboBox() With {.Name = "ProgramName", .Dock = DockStyle.Fill}
            ' The program and section boxes list the enum names but keep the default DropDown
            ' style, so free text can be typed and is stored as typed.
            program.Items.AddRange([Enum].GetNames(GetType(CLS_ButtonInfo.eProgramName)))
            Dim programCaption As New Label() With {.Text = "Programa", .Dock = DockStyle.Left, .Width = 150}
            laiProgramName.Controls.Add(program)
            ' The editor is added before its caption because docking runs from the last-added
            ' control. The Left caption takes its 150 pixels first, and the Fill editor gets what
            ' is left.
            laiProgramName.Controls.Add(programCaption)
            Dim section As New ComboBox() With {.Name = "ProgramSectionName", .Dock = DockStyle.Fill}
            section.Items.AddRange([Enum].GetNames(GetType(CLS_ButtonInfo.eSectionProgramName)))
            Dim generalPanel As New Panel() With {.Dock = DockStyle.Fill}
            AddRow(generalPanel, "Sección", section)
            AddRow(generalPanel, "Clave", New TextBox() With {.Name = "Code"})
            ' The bounds are the full Short range, so the CShort conversion in Save cannot
            ' overflow.
            AddRow(generalPanel, "Orden", New NumericUpDown() With {.Name = "Order", .Minimum = Short.MinValue, .Maximum = Short.MaxValue})
            ' This panel is added after the three rows, so it docks first and sits at the very top
            ' of the general group.
            generalPanel.Controls.Add(laiProgramName)
            GeneralInfoGroup.Controls.Add(generalPanel)

            Dim processPanel As New Panel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
            Dim kind As New ComboBox() With {.Name = "ProcessType", .DropDownStyle = ComboBoxStyle.DropDownList}
            kind.Items.AddRange([Enum].GetNames(GetType(CLS_ButtonInfo.eType)))
            ' The editors are listed in reverse display order. Each AddRow lands above the earlier
            ' ones, so Prompt ends up at the top and UpdateAfterExecution at the bottom.
            For Each row In New Control() {
                    New CheckBox() With {.Name = "UpdateAfterExecution", .Text = "Actualizar al terminar"},
                    New CheckBox() With {.Name = "Enabled", .Text = "Activo"},
                    New TextBox() With {.Name = "IconPath"},
                    New TextBox() With {.Name = "ExeParameters"},
                    New TextBox() With {.Name = "ExeFullPath"},
                    New TextBox() With {.Name = "StoredProcedure"},
                    kind,
                    New TextBox() With {.Name = "Description"},
                    New TextBox() With {.Name = "Prompt"}}
                ' The checkboxes get an empty caption from Caption because their own Text already
                ' labels them.
                AddRow(processPanel, Caption(row.Name), row)
            Next
            ProcessGroup.Controls.Add(processPanel)
            ' ProcessGroup (Fill) is added before GeneralInfoGroup (Top), so the Top group takes
            ' its 150 pixels first and the process group fills the rest.
            Controls.Add(ProcessGroup)
            Controls.Add(GeneralInfoGroup)
        End Sub

        ''' <summary>
        ''' Maps an editor's Name to its row caption. Any name not listed gets an empty caption.
        ''' </summary>
        Private Shared Function Caption(ByVal Name As String) As String
            Select Case Name
                Case "IconPath" : Return "Icono"
                Case "ExeParameters" : Return "Parámetros"
                Case "ExeFullPath" : Return "Programa a ejecutar"
                Case "StoredProcedure" : Return "Procedimiento almacenado"
                Case "ProcessType" : Return "Tipo de proceso"
                Case "Description" : Return "Descripción"
                Case "Prompt" : Return "Texto del botón"
                Case Else : Return String.Empty
            End Select
        End Function

        ''' <summary>Adds a captioned editor as a row at the top of Parent (rows are added bottom-up).</summary>
        Private Shared Sub AddRow(ByVal Parent As Control, ByVal Text As String, ByVal Editor As Control)
            Dim row As New Panel() With {.Height = 26, .Dock = DockStyle.Top}
            Editor.Dock = DockStyle.Fill
            row.Controls.Add(Editor)
            row.Controls.Add(New Label() With {.Text = Text, .Dock = DockStyle.Left, .Width = 150})
            Parent.Controls.Add(row)
        End Sub

        ''' <summary>
        ''' Searches all nested children by Name and returns the first match. First throws
        ''' InvalidOperationException when no control has that name.
        ''' </summary>
        Private Function EditorOf(ByVal Name As String) As Control
            Return Controls.Find(Name, True).First()
        End Function

        ''' <summary>The button being edited; setting it shows its values.</summary>
        Public Property ProcessInfo As CLS_ButtonInfo
            Get
                Return _ProcessInfo
            End Get
            Set(ByVal value As CLS_ButtonInfo)
                _ProcessInfo = value
                ' With Nothing, the editors keep showing the previous button's values, while Save
                ' returns 0 without storing anything.
                If value Is Nothing Then Return
                EditorOf("ProgramName").Text = value.ProgramName
                EditorOf("ProgramSectionName").Text = value.ProgramSectionName
                EditorOf("Code").Text = value.Code
                CType(EditorOf("Order"), NumericUpDown).Value = value.Order
                EditorOf("Prompt").Text = value.Prompt
                EditorOf("Description").Text = value.Description
                ' ProcessType is a DropDownList whose items are the enum names, so setting Text to
                ' the enum's name selects the matching item.
                EditorOf("ProcessType").Text = value.ProcessType.ToString()
                EditorOf("StoredProcedure").Text = value.StoredProcedure
                EditorOf("ExeFullPath").Text = value.ExeFullPath
                EditorOf("ExeParameters").Text = value.ExeParameters
                EditorOf("IconPath").Text = value.IconPath
                CType(EditorOf("Enabled"), CheckBox).Checked = value.Enabled
                CType(EditorOf("UpdateAfterExecution"), CheckBox).Checked = value.UpdateAfterExecution
            End Set
        End Property

        ''' <summary>
        ''' Hides or shows only the general group. The process group is docked Fill, so it takes the
        ''' freed space.
        ''' </summary>
        Public Property ShowGeneralInfoGroup As Boolean
            Get
                Return GeneralInfoGroup.Visible
            End Get
            Set(ByVal value As Boolean)
                GeneralInfoGroup.Visible = value
            End Set
        End Property

        ''' <summary>Takes the edited values into ProcessInfo and stores it; returns its Id (0 when nothing was stored).</summary>
        Public Function Save() As Integer
            If _ProcessInfo Is Nothing Then Return 0
            With _ProcessInfo
                ' Values are copied into the same instance the caller passed to ProcessInfo, so
                ' the caller sees the edits even if storing fails.
                .ProgramName = EditorOf("ProgramName").Text
                .ProgramSectionName = EditorOf("ProgramSectionName").Text
                .Code = EditorOf("Code").Text
                ' The Decimal value always fits a Short because the editor's Minimum and Maximum
                ' are that range.
                .Order = CShort(CType(EditorOf("Order"), NumericUpDown).Value)
                .Prompt = EditorOf("Prompt").Text
                .Description = EditorOf("Description").Text
                ' An empty ProcessType (nothing selected) keeps the button's previous kind.
                ' Otherwise the selected text is always an enum name, so Parse succeeds.
                If EditorOf("ProcessType").Text <> String.Empty Then .ProcessType = CType([Enum].Parse(GetType(CLS_ButtonInfo.eType), EditorOf("ProcessType").Text), CLS_ButtonInfo.eType)
                .StoredProcedure = EditorOf("StoredProcedure").Text
                .ExeFullPath = EditorOf("ExeFullPath").Text
                .ExeParameters = EditorOf("ExeParameters").Text
                .IconPath = EditorOf("IconPath").Text
                .Enabled = CType(EditorOf("Enabled"), CheckBox).Checked
                .UpdateAfterExecution = CType(EditorOf("UpdateAfterExecution"), CheckBox).Checked
            End With
            ' Only a positive result is written back as the Id. A new button (Id 0) thus takes its
            ' stored Id, and a result of 0 or below leaves Id unchanged while still being
            ' returned.
            Dim id As Integer = New CLS_Button().Save(_ProcessInfo)
            If id > 0 Then _ProcessInfo.Id = id
            Return id
        End Function
    End Class
End Namespace
