Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout
Imports DevExpress.Utils
Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CreateProjectXtraUserControl
    Inherits DevExpress.XtraEditors.XtraUserControl

    'XtraUserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem2 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem3 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem4 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem9 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem5 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem10 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem11 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem6 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem6 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem12 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip7 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem13 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem7 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem7 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem14 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip8 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem15 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem8 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem8 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem16 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip9 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem17 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem9 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem9 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem18 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip10 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem19 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem10 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem10 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem20 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip11 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem21 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem11 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem11 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem22 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        dbLayoutControl = New DevExpress.XtraLayout.LayoutControl()
        UseWindowsAuthCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        CreateOptionsRadioGroup = New DevExpress.XtraEditors.RadioGroup()
        CreateeBookDatabaseCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        CreateEstuderDatabaseCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        CreatePassDatabaseCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        eBookDatabaseTextEdit = New DevExpress.XtraEditors.TextEdit()
        EstuderDatabaseTextEdit = New DevExpress.XtraEditors.TextEdit()
        PassDatabaseTextEdit = New DevExpress.XtraEditors.TextEdit()
        PasswordTextEdit = New DevExpress.XtraEditors.TextEdit()
        UserNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        ServerTextEdit = New DevExpress.XtraEditors.TextEdit()
        ProjectCodeTextEdit = New DevExpress.XtraEditors.TextEdit()
        ProjectNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        dbLayoutControlGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        ValidationsLayoutControlGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        ProjectNameLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        ProjectCodeLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        SetupProjectEmptySpaceItem = New DevExpress.XtraLayout.EmptySpaceItem()
        ConnectionInformationLayoutControlGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        ServerLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        UserNameLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        PasswordLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        PassDatabaseLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        EstuderDatabaseLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        eBookDatabaseLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        CreateeBookDatabaseLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        CreateEstuderDatabaseLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        CreatePassDatabaseLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        CreateProjectEmptySpaceItem = New DevExpress.XtraLayout.EmptySpaceItem()
        ConnectionTypeLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        UseWindowsAuthLayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        SplashScreenManager = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(WaitForm1), True, True, GetType(System.Windows.Forms.UserControl))
        CType(dbLayoutControl, System.ComponentModel.ISupportInitialize).BeginInit()
        dbLayoutControl.SuspendLayout()
        CType(UseWindowsAuthCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(CreateOptionsRadioGroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(CreateeBookDatabaseCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(CreateEstuderDatabaseCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(CreatePassDatabaseCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(eBookDatabaseTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(EstuderDatabaseTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PassDatabaseTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(UserNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ServerTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ProjectCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ProjectNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(dbLayoutControlGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ValidationsLayoutControlGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ProjectNameLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ProjectCodeLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SetupProjectEmptySpaceItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ConnectionInformationLayoutControlGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ServerLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(UserNameLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PasswordLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PassDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(EstuderDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(eBookDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(CreateeBookDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(CreateEstuderDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(CreatePassDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(CreateProjectEmptySpaceItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ConnectionTypeLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(UseWindowsAuthLayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dbLayoutControl
        '
        dbLayoutControl.Controls.Add(UseWindowsAuthCheckEdit)
        dbLayoutControl.Controls.Add(CreateOptionsRadioGroup)
        dbLayoutControl.Controls.Add(CreateeBookDatabaseCheckEdit)
        dbLayoutControl.Controls.Add(CreateEstuderDatabaseCheckEdit)
        dbLayoutControl.Controls.Add(CreatePassDatabaseCheckEdit)
        dbLayoutControl.Controls.Add(eBookDatabaseTextEdit)
        dbLayoutControl.Controls.Add(EstuderDatabaseTextEdit)
        dbLayoutControl.Controls.Add(PassDatabaseTextEdit)
        dbLayoutControl.Controls.Add(PasswordTextEdit)
        dbLayoutControl.Controls.Add(UserNameTextEdit)
        dbLayoutControl.Controls.Add(ServerTextEdit)
        dbLayoutControl.Controls.Add(ProjectCodeTextEdit)
        dbLayoutControl.Controls.Add(ProjectNameTextEdit)
        dbLayoutControl.Dock = System.Windows.Forms.DockStyle.Fill
        dbLayoutControl.Location = New System.Drawing.Point(0, 0)
        dbLayoutControl.Name = "dbLayoutControl"
        dbLayoutControl.OptionsView.UseDefaultDragAndDropRendering = False
        dbLayoutControl.Root = dbLayoutControlGroup
        dbLayoutControl.Size = New System.Drawing.Size(467, 334)
        dbLayoutControl.TabIndex = 0
        dbLayoutControl.Text = "LayoutControl1"
        '
        'UseWindowsAuthCheckEdit
        '
        UseWindowsAuthCheckEdit.Location = New System.Drawing.Point(351, 168)
        UseWindowsAuthCheckEdit.Name = "UseWindowsAuthCheckEdit"
        UseWindowsAuthCheckEdit.Properties.Caption = "Use<br>Win Auth"
        UseWindowsAuthCheckEdit.Size = New System.Drawing.Size(92, 19)
        UseWindowsAuthCheckEdit.StyleController = dbLayoutControl
        UseWindowsAuthCheckEdit.TabIndex = 16
        '
        'CreateOptionsRadioGroup
        '
        CreateOptionsRadioGroup.Location = New System.Drawing.Point(24, 132)
        CreateOptionsRadioGroup.Name = "CreateOptionsRadioGroup"
        CreateOptionsRadioGroup.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Allow developers to create a new database."), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Create a new database based in provided default  parameters."), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Enter existing database.", False)})
        CreateOptionsRadioGroup.Size = New System.Drawing.Size(419, 32)
        CreateOptionsRadioGroup.StyleController = dbLayoutControl
        CreateOptionsRadioGroup.TabIndex = 15
        '
        'CreateeBookDatabaseCheckEdit
        '
        CreateeBookDatabaseCheckEdit.Location = New System.Drawing.Point(351, 288)
        CreateeBookDatabaseCheckEdit.Name = "CreateeBookDatabaseCheckEdit"
        CreateeBookDatabaseCheckEdit.Properties.Caption = "Create Database"
        CreateeBookDatabaseCheckEdit.Size = New System.Drawing.Size(92, 19)
        CreateeBookDatabaseCheckEdit.StyleController = dbLayoutControl
        ToolTipTitleItem1.Text = "Create Database"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Create a new InternalBooks Database."
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = "<b>Note:</b> Databases to be created must not exist or no more were overwritten" &
    "."
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        CreateeBookDatabaseCheckEdit.SuperTip = SuperToolTip1
        CreateeBookDatabaseCheckEdit.TabIndex = 14
        '
        'CreateEstuderDatabaseCheckEdit
        '
        CreateEstuderDatabaseCheckEdit.Location = New System.Drawing.Point(351, 264)
        CreateEstuderDatabaseCheckEdit.Name = "CreateEstuderDatabaseCheckEdit"
        CreateEstuderDatabaseCheckEdit.Properties.Caption = "Create Database"
        CreateEstuderDatabaseCheckEdit.Size = New System.Drawing.Size(92, 19)
        CreateEstuderDatabaseCheckEdit.StyleController = dbLayoutControl
        ToolTipTitleItem3.Text = "Create Database"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Create a new Evrera Database."
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "<b>Note:</b> Databases to be created must not exist or no more were overwritten" &
    "."
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        CreateEstuderDatabaseCheckEdit.SuperTip = SuperToolTip2
        CreateEstuderDatabaseCheckEdit.TabIndex = 13
        '
        'CreatePassDatabaseCheckEdit
        '
        CreatePassDatabaseCheckEdit.Location = New System.Drawing.Point(351, 240)
        CreatePassDatabaseCheckEdit.Name = "CreatePassDatabaseCheckEdit"
        CreatePassDatabaseCheckEdit.Properties.Caption = "Create Database"
        CreatePassDatabaseCheckEdit.Size = New System.Drawing.Size(92, 19)
        CreatePassDatabaseCheckEdit.StyleController = dbLayoutControl
        ToolTipTitleItem5.Text = "Create Database"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Create a new Passwords Database."
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "<b>Note:</b> Databases to be created must not exist or no more were overwritten" &
    "."
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipSeparatorItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        CreatePassDatabaseCheckEdit.SuperTip = SuperToolTip3
        CreatePassDatabaseCheckEdit.TabIndex = 12
        '
        'eBookDatabaseTextEdit
        '
        eBookDatabaseTextEdit.Location = New System.Drawing.Point(189, 288)
        eBookDatabaseTextEdit.Name = "eBookDatabaseTextEdit"
        eBookDatabaseTextEdit.Properties.MaxLength = 50
        eBookDatabaseTextEdit.Size = New System.Drawing.Size(158, 20)
        eBookDatabaseTextEdit.StyleController = dbLayoutControl
        ToolTipTitleItem7.Text = "InternalBooks Database"
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = "Database used by the eBook system."
        ToolTipTitleItem8.LeftIndent = 6
        ToolTipTitleItem8.Text = "<b>Note:</b> Databases to be created must not exist or no more were overwritten" &
    "."
        SuperToolTip4.Items.Add(ToolTipTitleItem7)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.Items.Add(ToolTipSeparatorItem4)
        SuperToolTip4.Items.Add(ToolTipTitleItem8)
        eBookDatabaseTextEdit.SuperTip = SuperToolTip4
        eBookDatabaseTextEdit.TabIndex = 11
        '
        'EstuderDatabaseTextEdit
        '
        EstuderDatabaseTextEdit.Location = New System.Drawing.Point(189, 264)
        EstuderDatabaseTextEdit.Name = "EstuderDatabaseTextEdit"
        EstuderDatabaseTextEdit.Properties.MaxLength = 50
        EstuderDatabaseTextEdit.Size = New System.Drawing.Size(158, 20)
        EstuderDatabaseTextEdit.StyleController = dbLayoutControl
        ToolTipTitleItem9.Text = "Evrera Database"
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = "Database used by the Evrera system."
        ToolTipTitleItem10.LeftIndent = 6
        ToolTipTitleItem10.Text = "<b>Note:</b> Databases to be created must not exist or no more were overwritten" &
    "."
        SuperToolTip5.Items.Add(ToolTipTitleItem9)
        SuperToolTip5.Items.Add(ToolTipItem5)
        SuperToolTip5.Items.Add(ToolTipSeparatorItem5)
        SuperToolTip5.Items.Add(ToolTipTitleItem10)
        EstuderDatabaseTextEdit.SuperTip = SuperToolTip5
        EstuderDatabaseTextEdit.TabIndex = 10
        '
        'PassDatabaseTextEdit
        '
        PassDatabaseTextEdit.Location = New System.Drawing.Point(189, 240)
        PassDatabaseTextEdit.Name = "PassDatabaseTextEdit"
        PassDatabaseTextEdit.Properties.MaxLength = 50
        PassDatabaseTextEdit.Size = New System.Drawing.Size(158, 20)
        PassDatabaseTextEdit.StyleController = dbLayoutControl
        ToolTipTitleItem11.Text = "Passwords Database"
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = "Database used by the Passwords module of the InternalBooks system."
        ToolTipTitleItem12.LeftIndent = 6
        ToolTipTitleItem12.Text = "<b>Note:</b> Databases to be created must not exist or no more were overwritten" &
    "."
        SuperToolTip6.Items.Add(ToolTipTitleItem11)
        SuperToolTip6.Items.Add(ToolTipItem6)
        SuperToolTip6.Items.Add(ToolTipSeparatorItem6)
        SuperToolTip6.Items.Add(ToolTipTitleItem12)
        PassDatabaseTextEdit.SuperTip = SuperToolTip6
        PassDatabaseTextEdit.TabIndex = 9
        '
        'PasswordTextEdit
        '
        PasswordTextEdit.Location = New System.Drawing.Point(189, 216)
        PasswordTextEdit.Name = "PasswordTextEdit"
        PasswordTextEdit.Properties.MaxLength = 50
        PasswordTextEdit.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        PasswordTextEdit.Size = New System.Drawing.Size(158, 20)
        PasswordTextEdit.StyleController = dbLayoutControl
        ToolTipTitleItem13.Text = "Password"
        ToolTipItem7.LeftIndent = 6
        ToolTipItem7.Text = "Login password of the database server."
        ToolTipTitleItem14.LeftIndent = 6
        ToolTipTitleItem14.Text = "<b>Note:</b> Databases to be created must not exist or no more were overwritten" &
    "."
        SuperToolTip7.Items.Add(ToolTipTitleItem13)
        SuperToolTip7.Items.Add(ToolTipItem7)
        SuperToolTip7.Items.Add(ToolTipSeparatorItem7)
        SuperToolTip7.Items.Add(ToolTipTitleItem14)
        PasswordTextEdit.SuperTip = SuperToolTip7
        PasswordTextEdit.TabIndex = 8
        '
        'UserNameTextEdit
        '
        UserNameTextEdit.Location = New System.Drawing.Point(189, 192)
        UserNameTextEdit.Name = "UserNameTextEdit"
        UserNameTextEdit.Properties.MaxLength = 50
        UserNameTextEdit.Size = New System.Drawing.Size(158, 20)
        UserNameTextEdit.StyleController = dbLayoutControl
        ToolTipTitleItem15.Text = "User Name"
        ToolTipItem8.LeftIndent = 6
        ToolTipItem8.Text = "Login user name of the database server."
        ToolTipTitleItem16.LeftIndent = 6
        ToolTipTitleItem16.Text = "<b>Note:</b> Databases to be created must not exist or no more were overwritten" &
    "."
        SuperToolTip8.Items.Add(ToolTipTitleItem15)
        SuperToolTip8.Items.Add(ToolTipItem8)
        SuperToolTip8.Items.Add(ToolTipSeparatorItem8)
        SuperToolTip8.Items.Add(ToolTipTitleItem16)
        UserNameTextEdit.SuperTip = SuperToolTip8
        UserNameTextEdit.TabIndex = 7
        '
        'ServerTextEdit
        '
        ServerTextEdit.EditValue = String.Empty
        ServerTextEdit.Location = New System.Drawing.Point(189, 168)
        ServerTextEdit.Name = "ServerTextEdit"
        ServerTextEdit.Properties.MaxLength = 150
        ServerTextEdit.Size = New System.Drawing.Size(158, 20)
        ServerTextEdit.StyleController = dbLayoutControl
        ToolTipTitleItem17.Text = "Server Name"
        ToolTipItem9.LeftIndent = 6
        ToolTipItem9.Text = "Name of the InternalBooks Database Server."
        ToolTipTitleItem18.LeftIndent = 6
        ToolTipTitleItem18.Text = "<b>Note:</b> Databases to be created must not exist or no more were overwritten" &
    "."
        SuperToolTip9.Items.Add(ToolTipTitleItem17)
        SuperToolTip9.Items.Add(ToolTipItem9)
        SuperToolTip9.Items.Add(ToolTipSeparatorItem9)
        SuperToolTip9.Items.Add(ToolTipTitleItem18)
        ServerTextEdit.SuperTip = SuperToolTip9
        ServerTextEdit.TabIndex = 6
        '
        'ProjectCodeTextEdit
        '
        ProjectCodeTextEdit.Location = New System.Drawing.Point(189, 66)
        ProjectCodeTextEdit.Name = "ProjectCodeTextEdit"
        ProjectCodeTextEdit.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        ProjectCodeTextEdit.Properties.MaxLength = 4
        ProjectCodeTextEdit.Size = New System.Drawing.Size(178, 20)
        ProjectCodeTextEdit.StyleController = dbLayoutControl
        ToolTipTitleItem19.Text = "Project Code"
        ToolTipItem10.LeftIndent = 6
        ToolTipItem10.Text = "Main project identifier."
        ToolTipTitleItem20.LeftIndent = 6
        ToolTipTitleItem20.Text = "<b>Note:</b> Databases to be created must not exist or no more were overwritten" &
    "."
        SuperToolTip10.Items.Add(ToolTipTitleItem19)
        SuperToolTip10.Items.Add(ToolTipItem10)
        SuperToolTip10.Items.Add(ToolTipSeparatorItem10)
        SuperToolTip10.Items.Add(ToolTipTitleItem20)
        ProjectCodeTextEdit.SuperTip = SuperToolTip10
        ProjectCodeTextEdit.TabIndex = 5
        '
        'ProjectNameTextEdit
        '
        ProjectNameTextEdit.Location = New System.Drawing.Point(189, 42)
        ProjectNameTextEdit.Name = "ProjectNameTextEdit"
        ProjectNameTextEdit.Properties.MaxLength = 50
        ProjectNameTextEdit.Size = New System.Drawing.Size(178, 20)
        ProjectNameTextEdit.StyleController = dbLayoutControl
        ToolTipTitleItem21.Text = "Project Name"
        ToolTipItem11.LeftIndent = 6
        ToolTipItem11.Text = "Main project descriptor."
        ToolTipTitleItem22.LeftIndent = 6
        ToolTipTitleItem22.Text = "<b>Note:</b> Databases to be created must not exist or no more were overwritten" &
    "."
        SuperToolTip11.Items.Add(ToolTipTitleItem21)
        SuperToolTip11.Items.Add(ToolTipItem11)
        SuperToolTip11.Items.Add(ToolTipSeparatorItem11)
        SuperToolTip11.Items.Add(ToolTipTitleItem22)
        ProjectNameTextEdit.SuperTip = SuperToolTip11
        ProjectNameTextEdit.TabIndex = 4
        '
        'dbLayoutControlGroup
        '
        dbLayoutControlGroup.CustomizationFormText = "Root"
        dbLayoutControlGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        dbLayoutControlGroup.GroupBordersVisible = False
        dbLayoutControlGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {ValidationsLayoutControlGroup, ConnectionInformationLayoutControlGroup})
        dbLayoutControlGroup.Name = "dbLayoutControlGroup"
        dbLayoutControlGroup.Size = New System.Drawing.Size(467, 334)
        dbLayoutControlGroup.TextVisible = False
        '
        'ValidationsLayoutControlGroup
        '
        ValidationsLayoutControlGroup.CustomizationFormText = "Setup Valitations"
        ValidationsLayoutControlGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {ProjectNameLayoutControlItem, ProjectCodeLayoutControlItem, SetupProjectEmptySpaceItem})
        ValidationsLayoutControlGroup.Location = New System.Drawing.Point(0, 0)
        ValidationsLayoutControlGroup.Name = "ValidationsLayoutControlGroup"
        ValidationsLayoutControlGroup.Size = New System.Drawing.Size(447, 90)
        ValidationsLayoutControlGroup.Text = "Setup Valitations"
        '
        'ProjectNameLayoutControlItem
        '
        ProjectNameLayoutControlItem.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ProjectNameLayoutControlItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        ProjectNameLayoutControlItem.AppearanceItemCaption.Options.UseFont = True
        ProjectNameLayoutControlItem.AppearanceItemCaption.Options.UseForeColor = True
        ProjectNameLayoutControlItem.Control = ProjectNameTextEdit
        ProjectNameLayoutControlItem.CustomizationFormText = "Project Name"
        ProjectNameLayoutControlItem.Location = New System.Drawing.Point(0, 0)
        ProjectNameLayoutControlItem.Name = "ProjectNameLayoutControlItem"
        ProjectNameLayoutControlItem.Size = New System.Drawing.Size(347, 24)
        ProjectNameLayoutControlItem.Text = "Project Name"
        ProjectNameLayoutControlItem.TextSize = New System.Drawing.Size(162, 13)
        '
        'ProjectCodeLayoutControlItem
        '
        ProjectCodeLayoutControlItem.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ProjectCodeLayoutControlItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        ProjectCodeLayoutControlItem.AppearanceItemCaption.Options.UseFont = True
        ProjectCodeLayoutControlItem.AppearanceItemCaption.Options.UseForeColor = True
        ProjectCodeLayoutControlItem.Control = ProjectCodeTextEdit
        ProjectCodeLayoutControlItem.CustomizationFormText = "Project Code"
        ProjectCodeLayoutControlItem.Location = New System.Drawing.Point(0, 24)
        ProjectCodeLayoutControlItem.Name = "ProjectCodeLayoutControlItem"
        ProjectCodeLayoutControlItem.Size = New System.Drawing.Size(347, 24)
        ProjectCodeLayoutControlItem.Text = "Project Code"
        ProjectCodeLayoutControlItem.TextSize = New System.Drawing.Size(162, 13)
        '
        'SetupProjectEmptySpaceItem
        '
        SetupProjectEmptySpaceItem.AllowHotTrack = False
        SetupProjectEmptySpaceItem.CustomizationFormText = "SetupProjectEmptySpaceItem"
        SetupProjectEmptySpaceItem.Location = New System.Drawing.Point(347, 0)
        SetupProjectEmptySpaceItem.Name = "SetupProjectEmptySpaceItem"
        SetupProjectEmptySpaceItem.Size = New System.Drawing.Size(76, 48)
        SetupProjectEmptySpaceItem.TextSize = New System.Drawing.Size(0, 0)
        '
        'ConnectionInformationLayoutControlGroup
        '
        ConnectionInformationLayoutControlGroup.CustomizationFormText = "Connection Information"
        ConnectionInformationLayoutControlGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {ServerLayoutControlItem, UserNameLayoutControlItem, PasswordLayoutControlItem, PassDatabaseLayoutControlItem, EstuderDatabaseLayoutControlItem, eBookDatabaseLayoutControlItem, CreateeBookDatabaseLayoutControlItem, CreateEstuderDatabaseLayoutControlItem, CreatePassDatabaseLayoutControlItem, CreateProjectEmptySpaceItem, ConnectionTypeLayoutControlItem, UseWindowsAuthLayoutControlItem})
        ConnectionInformationLayoutControlGroup.Location = New System.Drawing.Point(0, 90)
        ConnectionInformationLayoutControlGroup.Name = "ConnectionInformationLayoutControlGroup"
        ConnectionInformationLayoutControlGroup.Size = New System.Drawing.Size(447, 224)
        ConnectionInformationLayoutControlGroup.Text = "Connection Information"
        '
        'ServerLayoutControlItem
        '
        ServerLayoutControlItem.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ServerLayoutControlItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        ServerLayoutControlItem.AppearanceItemCaption.Options.UseFont = True
        ServerLayoutControlItem.AppearanceItemCaption.Options.UseForeColor = True
        ServerLayoutControlItem.Control = ServerTextEdit
        ServerLayoutControlItem.CustomizationFormText = "Server Name"
        ServerLayoutControlItem.Location = New System.Drawing.Point(0, 36)
        ServerLayoutControlItem.Name = "ServerLayoutControlItem"
        ServerLayoutControlItem.Size = New System.Drawing.Size(327, 24)
        ServerLayoutControlItem.Text = "Server Name"
        ServerLayoutControlItem.TextSize = New System.Drawing.Size(162, 13)
        '
        'UserNameLayoutControlItem
        '
        UserNameLayoutControlItem.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        UserNameLayoutControlItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        UserNameLayoutControlItem.AppearanceItemCaption.Options.UseFont = True
        UserNameLayoutControlItem.AppearanceItemCaption.Options.UseForeColor = True
        UserNameLayoutControlItem.Control = UserNameTextEdit
        UserNameLayoutControlItem.CustomizationFormText = "User Name"
        UserNameLayoutControlItem.Location = New System.Drawing.Point(0, 60)
        UserNameLayoutControlItem.Name = "UserNameLayoutControlItem"
        UserNameLayoutControlItem.Size = New System.Drawing.Size(327, 24)
        UserNameLayoutControlItem.Text = "User Name"
        UserNameLayoutControlItem.TextSize = New System.Drawing.Size(162, 13)
        '
        'PasswordLayoutControlItem
        '
        PasswordLayoutControlItem.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PasswordLayoutControlItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        PasswordLayoutControlItem.AppearanceItemCaption.Options.UseFont = True
        PasswordLayoutControlItem.AppearanceItemCaption.Options.UseForeColor = True
        PasswordLayoutControlItem.Control = PasswordTextEdit
        PasswordLayoutControlItem.CustomizationFormText = "Password"
        PasswordLayoutControlItem.Location = New System.Drawing.Point(0, 84)
        PasswordLayoutControlItem.Name = "PasswordLayoutControlItem"
        PasswordLayoutControlItem.Size = New System.Drawing.Size(327, 24)
        PasswordLayoutControlItem.Text = "Password"
        PasswordLayoutControlItem.TextSize = New System.Drawing.Size(162, 13)
        '
        'PassDatabaseLayoutControlItem
        '
        PassDatabaseLayoutControlItem.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PassDatabaseLayoutControlItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        PassDatabaseLayoutControlItem.AppearanceItemCaption.Options.UseFont = True
        PassDatabaseLayoutControlItem.AppearanceItemCaption.Options.UseForeColor = True
        PassDatabaseLayoutControlItem.Control = PassDatabaseTextEdit
        PassDatabaseLayoutControlItem.CustomizationFormText = "Passwords Database"
        PassDatabaseLayoutControlItem.Location = New System.Drawing.Point(0, 108)
        PassDatabaseLayoutControlItem.Name = "PassDatabaseLayoutControlItem"
        PassDatabaseLayoutControlItem.Size = New System.Drawing.Size(327, 24)
        PassDatabaseLayoutControlItem.Text = "Passwords Database"
        PassDatabaseLayoutControlItem.TextSize = New System.Drawing.Size(162, 13)
        '
        'EstuderDatabaseLayoutControlItem
        '
        EstuderDatabaseLayoutControlItem.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EstuderDatabaseLayoutControlItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        EstuderDatabaseLayoutControlItem.AppearanceItemCaption.Options.UseFont = True
        EstuderDatabaseLayoutControlItem.AppearanceItemCaption.Options.UseForeColor = True
        EstuderDatabaseLayoutControlItem.Control = EstuderDatabaseTextEdit
        EstuderDatabaseLayoutControlItem.CustomizationFormText = "Evrera Database"
        EstuderDatabaseLayoutControlItem.Location = New System.Drawing.Point(0, 132)
        EstuderDatabaseLayoutControlItem.Name = "EstuderDatabaseLayoutControlItem"
        EstuderDatabaseLayoutControlItem.Size = New System.Drawing.Size(327, 24)
        EstuderDatabaseLayoutControlItem.Text = "Evrera Database"
        EstuderDatabaseLayoutControlItem.TextSize = New System.Drawing.Size(162, 13)
        '
        'eBookDatabaseLayoutControlItem
        '
        eBookDatabaseLayoutControlItem.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        eBookDatabaseLayoutControlItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        eBookDatabaseLayoutControlItem.AppearanceItemCaption.Options.UseFont = True
        eBookDatabaseLayoutControlItem.AppearanceItemCaption.Options.UseForeColor = True
        eBookDatabaseLayoutControlItem.Control = eBookDatabaseTextEdit
        eBookDatabaseLayoutControlItem.CustomizationFormText = "InternalBooks Database"
        eBookDatabaseLayoutControlItem.Location = New System.Drawing.Point(0, 156)
        eBookDatabaseLayoutControlItem.Name = "eBookDatabaseLayoutControlItem"
        eBookDatabaseLayoutControlItem.Size = New System.Drawing.Size(327, 26)
        eBookDatabaseLayoutControlItem.Text = "InternalBooks Database"
        eBookDatabaseLayoutControlItem.TextSize = New System.Drawing.Size(162, 13)
        '
        'CreateeBookDatabaseLayoutControlItem
        '
        CreateeBookDatabaseLayoutControlItem.Control = CreateeBookDatabaseCheckEdit
        CreateeBookDatabaseLayoutControlItem.CustomizationFormText = "CreateeBookDatabaseLayoutControlItem"
        CreateeBookDatabaseLayoutControlItem.Location = New System.Drawing.Point(327, 156)
        CreateeBookDatabaseLayoutControlItem.Name = "CreateeBookDatabaseLayoutControlItem"
        CreateeBookDatabaseLayoutControlItem.Size = New System.Drawing.Size(96, 26)
        CreateeBookDatabaseLayoutControlItem.TextSize = New System.Drawing.Size(0, 0)
        CreateeBookDatabaseLayoutControlItem.TextVisible = False
        '
        'CreateEstuderDatabaseLayoutControlItem
        '
        CreateEstuderDatabaseLayoutControlItem.Control = CreateEstuderDatabaseCheckEdit
        CreateEstuderDatabaseLayoutControlItem.CustomizationFormText = "CreateEstuderDatabaseLayoutControlItem"
        CreateEstuderDatabaseLayoutControlItem.Location = New System.Drawing.Point(327, 132)
        CreateEstuderDatabaseLayoutControlItem.Name = "CreateEstuderDatabaseLayoutControlItem"
        CreateEstuderDatabaseLayoutControlItem.Size = New System.Drawing.Size(96, 24)
        CreateEstuderDatabaseLayoutControlItem.TextSize = New System.Drawing.Size(0, 0)
        CreateEstuderDatabaseLayoutControlItem.TextVisible = False
        '
        'CreatePassDatabaseLayoutControlItem
        '
        CreatePassDatabaseLayoutControlItem.Control = CreatePassDatabaseCheckEdit
        CreatePassDatabaseLayoutControlItem.CustomizationFormText = "CreatePassDatabaseLayoutControlItem"
        CreatePassDatabaseLayoutControlItem.Location = New System.Drawing.Point(327, 108)
        CreatePassDatabaseLayoutControlItem.Name = "CreatePassDatabaseLayoutControlItem"
        CreatePassDatabaseLayoutControlItem.Size = New System.Drawing.Size(96, 24)
        CreatePassDatabaseLayoutControlItem.TextSize = New System.Drawing.Size(0, 0)
        CreatePassDatabaseLayoutControlItem.TextVisible = False
        '
        'CreateProjectEmptySpaceItem
        '
        CreateProjectEmptySpaceItem.AllowHotTrack = False
        CreateProjectEmptySpaceItem.CustomizationFormText = "CreateProjectEmptySpaceItem"
        CreateProjectEmptySpaceItem.Location = New System.Drawing.Point(327, 59)
        CreateProjectEmptySpaceItem.Name = "CreateProjectEmptySpaceItem"
        CreateProjectEmptySpaceItem.Size = New System.Drawing.Size(96, 49)
        CreateProjectEmptySpaceItem.TextSize = New System.Drawing.Size(0, 0)
        '
        'ConnectionTypeLayoutControlItem
        '
        ConnectionTypeLayoutControlItem.Control = CreateOptionsRadioGroup
        ConnectionTypeLayoutControlItem.CustomizationFormText = "ConnectionTypeLayoutControlItem"
        ConnectionTypeLayoutControlItem.Location = New System.Drawing.Point(0, 0)
        ConnectionTypeLayoutControlItem.MaxSize = New System.Drawing.Size(0, 36)
        ConnectionTypeLayoutControlItem.MinSize = New System.Drawing.Size(220, 36)
        ConnectionTypeLayoutControlItem.Name = "ConnectionTypeLayoutControlItem"
        ConnectionTypeLayoutControlItem.Size = New System.Drawing.Size(423, 36)
        ConnectionTypeLayoutControlItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        ConnectionTypeLayoutControlItem.TextSize = New System.Drawing.Size(0, 0)
        ConnectionTypeLayoutControlItem.TextVisible = False
        '
        'UseWindowsAuthLayoutControlItem
        '
        UseWindowsAuthLayoutControlItem.Control = UseWindowsAuthCheckEdit
        UseWindowsAuthLayoutControlItem.CustomizationFormText = "UseWindowsAuthLayoutControlItem"
        UseWindowsAuthLayoutControlItem.Location = New System.Drawing.Point(327, 36)
        UseWindowsAuthLayoutControlItem.Name = "UseWindowsAuthLayoutControlItem"
        UseWindowsAuthLayoutControlItem.Size = New System.Drawing.Size(96, 23)
        UseWindowsAuthLayoutControlItem.TextSize = New System.Drawing.Size(0, 0)
        UseWindowsAuthLayoutControlItem.TextVisible = False
        '
        'CreateProjectXtraUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(dbLayoutControl)
        Me.Name = "CreateProjectXtraUserControl"
        Me.Size = New System.Drawing.Size(467, 334)
        CType(dbLayoutControl, System.ComponentModel.ISupportInitialize).EndInit()
        dbLayoutControl.ResumeLayout(False)
        CType(UseWindowsAuthCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(CreateOptionsRadioGroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(CreateeBookDatabaseCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(CreateEstuderDatabaseCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(CreatePassDatabaseCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(eBookDatabaseTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(EstuderDatabaseTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PassDatabaseTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(UserNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ServerTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ProjectCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ProjectNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(dbLayoutControlGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ValidationsLayoutControlGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ProjectNameLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ProjectCodeLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SetupProjectEmptySpaceItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ConnectionInformationLayoutControlGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ServerLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(UserNameLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PasswordLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PassDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(EstuderDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(eBookDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(CreateeBookDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(CreateEstuderDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(CreatePassDatabaseLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(CreateProjectEmptySpaceItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ConnectionTypeLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(UseWindowsAuthLayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dbLayoutControl As LayoutControl
    Friend WithEvents dbLayoutControlGroup As LayoutControlGroup
    Friend WithEvents ServerLayoutControlItem As LayoutControlItem
    Friend WithEvents UserNameLayoutControlItem As LayoutControlItem
    Friend WithEvents PasswordLayoutControlItem As LayoutControlItem
    Friend WithEvents PassDatabaseLayoutControlItem As LayoutControlItem
    Friend WithEvents EstuderDatabaseLayoutControlItem As LayoutControlItem
    Friend WithEvents eBookDatabaseLayoutControlItem As LayoutControlItem
    Friend WithEvents CreatePassDatabaseLayoutControlItem As LayoutControlItem
    Friend WithEvents CreateEstuderDatabaseLayoutControlItem As LayoutControlItem
    Friend WithEvents CreateeBookDatabaseLayoutControlItem As LayoutControlItem
    Friend WithEvents CreateProjectEmptySpaceItem As EmptySpaceItem
    Public WithEvents ProjectNameTextEdit As TextEdit
    Public WithEvents ProjectCodeTextEdit As TextEdit
    Public WithEvents ServerTextEdit As TextEdit
    Public WithEvents PasswordTextEdit As TextEdit
    Public WithEvents UserNameTextEdit As TextEdit
    Public WithEvents PassDatabaseTextEdit As TextEdit
    Public WithEvents EstuderDatabaseTextEdit As TextEdit
    Public WithEvents eBookDatabaseTextEdit As TextEdit
    Public WithEvents CreateeBookDatabaseCheckEdit As CheckEdit
    Public WithEvents CreateEstuderDatabaseCheckEdit As CheckEdit
    Public WithEvents CreatePassDatabaseCheckEdit As CheckEdit
    Friend WithEvents ValidationsLayoutControlGroup As LayoutControlGroup
    Friend WithEvents ProjectNameLayoutControlItem As LayoutControlItem
    Friend WithEvents ProjectCodeLayoutControlItem As LayoutControlItem
    Friend WithEvents SetupProjectEmptySpaceItem As EmptySpaceItem
    Friend WithEvents ConnectionInformationLayoutControlGroup As LayoutControlGroup
    Friend WithEvents CreateOptionsRadioGroup As RadioGroup
    Friend WithEvents ConnectionTypeLayoutControlItem As LayoutControlItem
    Friend WithEvents UseWindowsAuthCheckEdit As CheckEdit
    Friend WithEvents UseWindowsAuthLayoutControlItem As LayoutControlItem
    Private WithEvents SplashScreenManager As DevExpress.XtraSplashScreen.SplashScreenManager
End Class
End Namespace
