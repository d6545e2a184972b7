Namespace eBOOK.Forms
Partial Public Class IntegratorConfigForm
    Inherits eBookGeneralRibbonForm

    Public WithEvents LargeImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents CheckEditWeb As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtMensaje As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtURL As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtURLICO As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CheckEdit1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents cmbServicioCredito As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents CategoriaMandante As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents cmbEstado As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LCIEmpresa As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LCITipoDocumento As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LCIEstado As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LCICategoriaMandante As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LCIFechaFin As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LCIFechaInicio As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LSLeyenda As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents sli1 As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents LSLPreLeyenda As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents SimpleLabelItem1 As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents chkCheck As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LiciCheck As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents WzBase As DevExpress.XtraWizard.WizardControl
    Friend WithEvents WPWelcomePage As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents WizardPage1 As DevExpress.XtraWizard.WizardPage
    Friend WithEvents WCompletionPage As DevExpress.XtraWizard.CompletionWizardPage
    Friend WithEvents WPLeyenda As DevExpress.XtraWizard.WizardPage
    Friend WithEvents WPEntidades As DevExpress.XtraWizard.WizardPage
    Friend WithEvents WPFiltros As DevExpress.XtraWizard.WizardPage
    Friend WithEvents WPProcesar As DevExpress.XtraWizard.WizardPage
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents SimpleButtonSelectImage As DevExpress.XtraEditors.SimpleButton

End Class

End Namespace
