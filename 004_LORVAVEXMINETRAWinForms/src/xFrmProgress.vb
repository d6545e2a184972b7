' Shows a progress form whose title label and bar are bound to a progress table's Titulo and
' Porcentaje columns.
Imports LORVAVEX.EVRERA.Data
Public Class xFrmProgress
    ''' <summary>
    ''' A Nothing argument is replaced by an empty table so the Load bindings always have a data
    ''' source.
    ''' </summary>
    Public Sub New(ByVal pProgressTable As GeneralTables.ProgressTableDataTable)
        MyBase.New()
        Me.InitializeComponent()
        m_ProgressTable = pProgressTable
        If Me.ProgressTable Is Nothing Then
            Me.ProgressTable = New GeneralTables.ProgressTableDataTable
        End If
    End Sub
#Region "Propiedades"
    Protected m_ProgressTable As GeneralTables.ProgressTableDataTable
    Public Property ProgressTable() As GeneralTables.ProgressTableDataTable
        Get
            Return m_ProgressTable
        End Get
        Set(ByVal value As GeneralTables.ProgressTableDataTable)
            m_ProgressTable = value
        End Set
    End Property
#End Region
#Region "Eventos"
    Private Sub xFrmProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Bindings are made at Load, so assigning ProgressTable afterwards does not rebind the
        ' controls.
        LblTitulo.DataBindings.Add("Text", Me.ProgressTable, "Titulo")
        ProgressBarControl1.DataBindings.Add("EditValue", Me.ProgressTable, "Porcentaje")
    End Sub
#End Region
End Class
