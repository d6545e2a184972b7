Imports DevExpress.DashboardWin.Bars
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

Namespace eBOOK.Forms
Partial Public Class DashboardRibbonForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The designer fills the client panel; the ribbon's dashboard page holds the action button
    ''' (save the dashboard and close, shown when another form opens it with FromDashboard) and the
    ''' auxiliary button (add a data source from a report). The designer's open, save and
    ''' connection events and the form's Shown go to the handlers of the other parts.
    ''' </summary>
    Private Sub InitializeComponent()
        Designer = New DevExpress.DashboardWin.DashboardDesigner()
        dataSourcePage = New DataSourceRibbonPage()
        ribbonGroup = New RibbonPageGroup()
        actionButton = New BarButtonItem()
        auxiliaryButton = New BarButtonItem()
        SuspendLayout()

        actionButton.Name = "actionButton"
        actionButton.Caption = "Save As"
        auxiliaryButton.Name = "auxiliaryButton"
        auxiliaryButton.Caption = "Add report"
        RibbonControl.Items.AddRange(New BarItem() {actionButton, auxiliaryButton})
        ribbonGroup.Name = "ribbonGroup"
        ribbonGroup.Text = "Dashboard"
        ribbonGroup.ItemLinks.Add(auxiliaryButton)
        ribbonGroup.ItemLinks.Add(actionButton)
        dataSourcePage.Name = "dataSourcePage"
        dataSourcePage.Text = "Dashboard"
        dataSourcePage.Groups.Add(ribbonGroup)
        RibbonControl.Pages.Add(dataSourcePage)

        Designer.Name = "Designer"
        Designer.Dock = DockStyle.Fill
        ClientPanel.Controls.Add(Designer)

        Name = "DashboardRibbonForm"
        Text = "Dashboard"
        ClientSize = New Size(1000, 650)

        AddHandler Shown, AddressOf LoadDashboardOnShown
        AddHandler Shown, AddressOf PerformPendingClick
        AddHandler actionButton.ItemClick, AddressOf SaveDashboardAsClick
        AddHandler auxiliaryButton.ItemClick, AddressOf AddReportDataSource
        AddHandler Designer.DashboardOpening, AddressOf OpenDashboardFile
        AddHandler Designer.DashboardSaving, AddressOf OnDashboardSaving
        AddHandler Designer.ConfigureDataConnection, AddressOf OnConfigureDataConnection
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
End Namespace
