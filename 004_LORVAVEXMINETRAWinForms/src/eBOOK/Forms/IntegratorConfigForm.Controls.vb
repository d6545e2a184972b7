Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout
Imports DevExpress.XtraWizard
Imports LORVAVEX.MINETRA.WinForms.eBOOK.Controls

Namespace eBOOK.Forms
    ' The controls that InitializeComponent (IntegratorConfigForm.vb) builds and no other part
    ' declares, the constructor that runs it, and the wiring of the wizard's handlers.
    Partial Public Class IntegratorConfigForm

        ''' <summary>
        ''' Holds designer-created components; nothing in the constructor adds to it.
        ''' </summary>
        Private components As System.ComponentModel.IContainer

        ''' <summary>
        ''' These fields are declared WithEvents, but the constructor attaches their handlers with
        ''' AddHandler, so each handler is bound once, when New runs.
        ''' </summary>
        Friend WithEvents pnlBuildRelationship As LayoutControl
        Friend WithEvents ctrlProcessInfo10 As CTRL_Processes
        Friend WithEvents btnEditRelationship As SimpleButton
        Friend WithEvents btnAddRelationship As SimpleButton
        Friend WithEvents btnDeleteRelationship As SimpleButton
        Friend WithEvents pnlFilter As LayoutControlGroup
        Friend WithEvents itmSplitterProcessInfo As LayoutControlItem
        Friend WithEvents LayoutControlGroup16 As LayoutControlItem
        Friend WithEvents luTargetItemsInfo As LayoutControlItem
        Friend WithEvents LayoutControlGroup15 As LayoutControlItem
        Friend WithEvents SimpleLabelItem2 As SimpleLabelItem
        ''' <summary>
        ''' A LookUpEdit despite its prefix; its bound EditValue is committed by CommitBindings, and
        ''' value changes go through OnBookEditValueChanging.
        ''' </summary>
        Friend WithEvents txtCtrlGroupLevel_Step3 As LookUpEdit
        Friend WithEvents pnlIntegratorConfig_Step1 As LayoutControl
        ''' <summary>
        ''' The Step1 check editors are bound through EditValue. CommitBindings commits
        ''' btnAddTree_Step1 and btnAssignTree_Step1 but not btnEditTree_Step1.
        ''' </summary>
        Friend WithEvents btnEditTree_Step1 As CheckEdit
        Friend WithEvents btnAddTree_Step1 As CheckEdit
        Friend WithEvents txtTreeName_Step1 As TextEdit
        Friend WithEvents txtTreeDesc_Step1 As TextEdit
        ''' <summary>
        ''' Key presses here are filtered by RestrictKeyPress, and CommitBindings turns a blank
        ''' value into an empty string before committing it.
        ''' </summary>
        Friend WithEvents treStructureCodeRows_Step1 As TextEdit
        Friend WithEvents btnAssignTree_Step1 As CheckEdit
        Friend WithEvents cboTree_Step2 As LookUpEdit
        ''' <summary>
        ''' The only editor with three handlers, covering the changing value, the changed value and
        ''' its buttons.
        ''' </summary>
        Friend WithEvents luCodeDocuments As LookUpEdit
        Friend WithEvents LayoutControlGroup8 As LayoutControlGroup
        Friend WithEvents LayoutControlGroup17 As LayoutControlGroup
        Friend WithEvents LayoutControlItem3 As LayoutControlItem
        Friend WithEvents LayoutControlItem4 As LayoutControlItem
        Friend WithEvents LayoutControlItem27 As LayoutControlItem
        Friend WithEvents LayoutControlItem5 As LayoutControlItem
        Friend WithEvents LayoutControlItem24 As LayoutControlItem
        Friend WithEvents LayoutControlItem6 As LayoutControlItem
        Friend WithEvents LayoutControlItem28 As LayoutControlItem
        Friend WithEvents EmptySpaceItem1 As SimpleLabelItem
        Friend WithEvents EmptySpaceItem3 As SimpleLabelItem
        Friend WithEvents wizIntegratorConfig As WizardControl
        Friend WithEvents wpWelcome As WelcomeWizardPage
        Friend WithEvents MinetraWizardPage1 As WizardPage
        Friend WithEvents wpCompletion As CompletionWizardPage
        Friend WithEvents MinetraWizardPage3 As WizardPage
        Friend WithEvents pnlIntegratorSubset As LayoutControl
        Friend WithEvents btnAddSubset As SimpleButton
        Friend WithEvents btnDeleteSubset As SimpleButton
        Friend WithEvents btnEditSubset As SimpleButton
        Friend WithEvents LayoutControlGroup6 As LayoutControlGroup
        Friend WithEvents LayoutControlItem8 As LayoutControlItem
        Friend WithEvents LayoutControlItem9 As LayoutControlItem
        Friend WithEvents LayoutControlItem10 As LayoutControlItem
        Friend WithEvents LayoutControlItem11 As LayoutControlItem
        Friend WithEvents EmptySpaceItem4 As EmptySpaceItem
        Friend WithEvents MinetraWizardPage2 As WizardPage
        Friend WithEvents pnlIntegratorConfig_Step2 As LayoutControl
        Friend WithEvents btnAddTree_Step2 As SimpleButton
        Friend WithEvents btnDeleteTree_Step2 As SimpleButton
        Friend WithEvents btnEditTree_Step2 As SimpleButton
        Friend WithEvents CtrlIntegratorPages1 As CTRL_IntegratorPages
        Friend WithEvents LayoutControlGroup5 As LayoutControlGroup
        Friend WithEvents LayoutControlItem20 As LayoutControlItem
        Friend WithEvents LayoutControlItem21 As LayoutControlItem
        Friend WithEvents LayoutControlItem22 As LayoutControlItem
        Friend WithEvents LayoutControlItem23 As LayoutControlItem
        Friend WithEvents EmptySpaceItem2 As EmptySpaceItem
        Friend WithEvents cwpSelDocsTargets As WizardPage
        Friend WithEvents MinetraWizardPage4 As WizardPage
        ''' <summary>
        ''' The row limit is committed last in CommitBindings, so a failure in any earlier editor's
        ''' commit leaves it uncommitted.
        ''' </summary>
        Friend WithEvents ctrlRowLimit As SpinEdit
        Friend WithEvents SpinEditItem As LayoutControlItem

        ''' <summary>
        ''' AddHandler needs the control instances, so every handler is attached after
        ''' InitializeComponent; a field still Nothing here would throw NullReferenceException and
        ''' the form would not be created.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            InitializeComponent()

            ' OnFormLoad does its binding work only once, on the first Load while bStart is True.
            AddHandler Me.Load, AddressOf OnFormLoad
            ' These four pages share one validation handler. wpWelcome, wpCompletion and
            ' MinetraWizardPage4 are not in the array, so they get none.
            For Each page As BaseWizardPage In {MinetraWizardPage1, MinetraWizardPage3, MinetraWizardPage2, cwpSelDocsTargets}
                AddHandler page.PageValidating, AddressOf OnWizardPageValidating
            Next
            ' Each of these three pages loads its own data through PageInit rather than during
            ' form load.
            AddHandler MinetraWizardPage3.PageInit, AddressOf LoadSubsetData
            AddHandler MinetraWizardPage2.PageInit, AddressOf LoadPagesData
            AddHandler cwpSelDocsTargets.PageInit, AddressOf ShowProcessesPanel

            ' Subsets, pages and processes each get an add, delete and edit handler wired to their
            ' own three buttons.
            AddHandler btnAddSubset.Click, AddressOf AddSubsetItem
            AddHandler btnDeleteSubset.Click, AddressOf DeleteSubsetItem
            AddHandler btnEditSubset.Click, AddressOf EditSubsetItem
            AddHandler btnAddTree_Step2.Click, AddressOf AddPage
            AddHandler btnDeleteTree_Step2.Click, AddressOf DeletePage
            AddHandler btnEditTree_Step2.Click, AddressOf EditPage
            AddHandler btnAddRelationship.Click, AddressOf AddProcess
            AddHandler btnDeleteRelationship.Click, AddressOf DeleteProcess
            AddHandler btnEditRelationship.Click, AddressOf EditProcess

            AddHandler treStructureCodeRows_Step1.KeyPress, AddressOf RestrictKeyPress
            AddHandler txtCtrlGroupLevel_Step3.EditValueChanging, AddressOf OnBookEditValueChanging
            ' For a DevExpress editor, EditValueChanging is raised before the new value is
            ' accepted and can alter or cancel it, so EditValueChanged only sees the value that
            ' passes.
            AddHandler luCodeDocuments.EditValueChanging, AddressOf NormalizeChangingValue
            AddHandler luCodeDocuments.EditValueChanged, AddressOf UpdateClearButtonVisibility
            AddHandler luCodeDocuments.ButtonClick, AddressOf OnClearButtonPressed
        End Sub

    End Class
End Namespace
