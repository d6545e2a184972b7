<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BookCaptureForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BookCaptureForm))
        Me.BookCapture = New LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture()
        Me.MainPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.DocumentGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.NewDocumentButton = New DevExpress.XtraBars.BarButtonItem()
        Me.AdvancedSearchButton = New DevExpress.XtraBars.BarButtonItem()
        Me.SaveDocumentButton = New DevExpress.XtraBars.BarButtonItem()
        Me.DeleteDocumentButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportDocumentButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ExportDocumentButton = New DevExpress.XtraBars.BarButtonItem()
        Me.NavigateRecordsButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ToolsGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.ExportDetailsExcelButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportDetailsExcelButton = New DevExpress.XtraBars.BarButtonItem()
        Me.NotesButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ReportsButton = New DevExpress.XtraBars.BarButtonItem()
        Me.OptionalProcessButton = New DevExpress.XtraBars.BarButtonItem()
        Me.TaskListButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ConsultFormulasButton = New DevExpress.XtraBars.BarButtonItem()
        Me.KeysHelpButton = New DevExpress.XtraBars.BarButtonItem()
        Me.SignDocumentButton = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.NewDocumentButton, Me.AdvancedSearchButton, Me.SaveDocumentButton, Me.DeleteDocumentButton, Me.ImportDocumentButton, Me.ExportDocumentButton, Me.ExportDetailsExcelButton, Me.ImportDetailsExcelButton, Me.NotesButton, Me.ReportsButton, Me.OptionalProcessButton, Me.TaskListButton, Me.ConsultFormulasButton, Me.KeysHelpButton, Me.NavigateRecordsButton, Me.SignDocumentButton})
        Me.RibbonControl.MaxItemId = 25
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.MainPage})
        Me.RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.RibbonControl.SearchEditItem.EditWidth = 150
        Me.RibbonControl.SearchEditItem.Id = -5000
        Me.RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.Size = New System.Drawing.Size(798, 141)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.BookCapture)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 141)
        Me.ClientPanel.Size = New System.Drawing.Size(798, 434)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject(""), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "")
        '
        'BookCapture
        '
        Me.BookCapture.BookDataSet = Nothing
        Me.BookCapture.BookDoc = Nothing
        Me.BookCapture.BookId = 0
        Me.BookCapture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BookCapture.ExitBarButtonItem = Nothing
        Me.BookCapture.FormParent = Nothing
        Me.BookCapture.HeaderFields = Nothing
        Me.BookCapture.Location = New System.Drawing.Point(0, 0)
        Me.BookCapture.Name = ""
        Me.BookCapture.objDocumentUI = Nothing
        Me.BookCapture.ParameterValues = CType(resources.GetObject(""), System.Collections.Hashtable)
        Me.BookCapture.ProgressBarEditItem = Nothing
        Me.BookCapture.ReadOnly = False
        Me.BookCapture.RepositoryItemProgressBar1 = Nothing
        Me.BookCapture.SavedDocumentNumber = 0
        Me.BookCapture.SessionId = 0
        Me.BookCapture.Size = New System.Drawing.Size(798, 434)
        Me.BookCapture.TabIndex = 0
        Me.BookCapture.UrlDocumentation = Nothing
        '
        'MainPage
        '
        Me.MainPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.DocumentGroup, Me.ToolsGroup})
        Me.MainPage.Name = ""
        Me.MainPage.Text = ""
        '
        'DocumentGroup
        '
        Me.DocumentGroup.ItemLinks.Add(Me.NewDocumentButton)
        Me.DocumentGroup.ItemLinks.Add(Me.AdvancedSearchButton)
        Me.DocumentGroup.ItemLinks.Add(Me.SaveDocumentButton)
        Me.DocumentGroup.ItemLinks.Add(Me.DeleteDocumentButton)
        Me.DocumentGroup.ItemLinks.Add(Me.ImportDocumentButton)
        Me.DocumentGroup.ItemLinks.Add(Me.ExportDocumentButton)
        Me.DocumentGroup.ItemLinks.Add(Me.NavigateRecordsButton)
        Me.DocumentGroup.Name = ""
        Me.DocumentGroup.Text = ""
        '
        'NewDocumentButton
        '
        Me.NewDocumentButton.Caption = ""
        Me.NewDocumentButton.Id = 9
        Me.NewDocumentButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.NewDocumentButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.NewDocumentButton.Name = ""
        '
        'AdvancedSearchButton
        '
        Me.AdvancedSearchButton.Caption = ""
        Me.AdvancedSearchButton.Id = 10
        Me.AdvancedSearchButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.AdvancedSearchButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.AdvancedSearchButton.Name = ""
        '
        'SaveDocumentButton
        '
        Me.SaveDocumentButton.Caption = ""
        Me.SaveDocumentButton.Id = 11
        Me.SaveDocumentButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.SaveDocumentButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.SaveDocumentButton.Name = ""
        '
        'DeleteDocumentButton
        '
        Me.DeleteDocumentButton.Caption = ""
        Me.DeleteDocumentButton.Id = 12
        Me.DeleteDocumentButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.DeleteDocumentButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.DeleteDocumentButton.Name = ""
        '
        'ImportDocumentButton
        '
        Me.ImportDocumentButton.Caption = ""
        Me.ImportDocumentButton.Id = 13
        Me.ImportDocumentButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.ImportDocumentButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.ImportDocumentButton.Name = ""
        '
        'ExportDocumentButton
        '
        Me.ExportDocumentButton.Caption = ""
        Me.ExportDocumentButton.Id = 14
        Me.ExportDocumentButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.ExportDocumentButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.ExportDocumentButton.Name = ""
        '
        'NavigateRecordsButton
        '
        Me.NavigateRecordsButton.Caption = ""
        Me.NavigateRecordsButton.Id = 23
        Me.NavigateRecordsButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.NavigateRecordsButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.NavigateRecordsButton.Name = ""
        Me.NavigateRecordsButton.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'ToolsGroup
        '
        Me.ToolsGroup.ItemLinks.Add(Me.ExportDetailsExcelButton)
        Me.ToolsGroup.ItemLinks.Add(Me.ImportDetailsExcelButton)
        Me.ToolsGroup.ItemLinks.Add(Me.NotesButton)
        Me.ToolsGroup.ItemLinks.Add(Me.ReportsButton)
        Me.ToolsGroup.ItemLinks.Add(Me.OptionalProcessButton)
        Me.ToolsGroup.ItemLinks.Add(Me.TaskListButton)
        Me.ToolsGroup.ItemLinks.Add(Me.ConsultFormulasButton)
        Me.ToolsGroup.ItemLinks.Add(Me.KeysHelpButton)
        Me.ToolsGroup.ItemLinks.Add(Me.SignDocumentButton)
        Me.ToolsGroup.Name = ""
        Me.ToolsGroup.Text = ""
        '
        'ExportDetailsExcelButton
        '
        Me.ExportDetailsExcelButton.Caption = ""
        Me.ExportDetailsExcelButton.Id = 15
        Me.ExportDetailsExcelButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.ExportDetailsExcelButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.ExportDetailsExcelButton.Name = ""
        '
        'ImportDetailsExcelButton
        '
        Me.ImportDetailsExcelButton.Caption = ""
        Me.ImportDetailsExcelButton.Id = 16
        Me.ImportDetailsExcelButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.ImportDetailsExcelButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.ImportDetailsExcelButton.Name = ""
        '
        'NotesButton
        '
        Me.NotesButton.Caption = ""
        Me.NotesButton.Id = 17
        Me.NotesButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.NotesButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.NotesButton.Name = ""
        '
        'ReportsButton
        '
        Me.ReportsButton.Caption = ""
        Me.ReportsButton.Id = 18
        Me.ReportsButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.ReportsButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.ReportsButton.Name = ""
        '
        'OptionalProcessButton
        '
        Me.OptionalProcessButton.Caption = ""
        Me.OptionalProcessButton.Id = 19
        Me.OptionalProcessButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.OptionalProcessButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.OptionalProcessButton.Name = ""
        '
        'TaskListButton
        '
        Me.TaskListButton.Caption = ""
        Me.TaskListButton.Id = 20
        Me.TaskListButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.TaskListButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.TaskListButton.Name = ""
        '
        'ConsultFormulasButton
        '
        Me.ConsultFormulasButton.Caption = ""
        Me.ConsultFormulasButton.Id = 21
        Me.ConsultFormulasButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.ConsultFormulasButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.ConsultFormulasButton.Name = ""
        '
        'KeysHelpButton
        '
        Me.KeysHelpButton.Caption = ""
        Me.KeysHelpButton.Id = 22
        Me.KeysHelpButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.KeysHelpButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.KeysHelpButton.Name = ""
        '
        'SignDocumentButton
        '
        Me.SignDocumentButton.Caption = ""
        Me.SignDocumentButton.Id = 24
        Me.SignDocumentButton.ImageOptions.Image = CType(resources.GetObject(""), System.Drawing.Image)
        Me.SignDocumentButton.ImageOptions.LargeImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.SignDocumentButton.Name = ""
        Me.SignDocumentButton.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BookCaptureForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(798, 599)
        Me.IconOptions.Icon = CType(resources.GetObject(""), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = ""
        Me.Text = ""
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BookCapture As eBOOK.CTRL_BookCapture
    Friend WithEvents NewDocumentButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DeleteDocumentButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ExportDocumentButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents AdvancedSearchButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SaveDocumentButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImportDocumentButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ExportDetailsExcelButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImportDetailsExcelButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents NavigateRecordsButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OptionalProcessButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents TaskListButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ConsultFormulasButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents KeysHelpButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents NotesButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ReportsButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SignDocumentButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MainPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents DocumentGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ToolsGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
End Class
