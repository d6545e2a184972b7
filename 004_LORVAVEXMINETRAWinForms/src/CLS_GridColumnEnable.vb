Public Class CLS_GridColumnEnable
    Inherits DataGridTextBoxColumn

    'Delegate used by the event that asks the client whether a cell is enabled
    Public Delegate Sub EnableCellEventHandler(sender As Object, e As DataGridEnableEventArgs)

    'Protected variables
    Protected m_col As Integer

    ' Define the event that allows the client to determine
    ' whether or not to enable  a cell
    Public Event My_CheckCellEnabled As EnableCellEventHandler


    'Define a property for the Editable flag
    Dim m_Editable As Boolean = False
    Public Property Editable() As Boolean
        Get
            Return m_Editable
        End Get
        Set(ByVal Value As Boolean)
            m_Editable = Value
        End Set
    End Property


    'Expose, as public read only, the edited row
    Dim m_CurrentRowNumber As Integer
    Public ReadOnly Property CurrentRowNumber() As Integer
        Get
            Return m_CurrentRowNumber
        End Get
    End Property

    'Expose the CurrencyManager object with appropriate access
    'This will be used to check the value of any cells
    'to determine if the cell should be enabled or not.
    Dim WithEvents m_cmSource As CurrencyManager
    Public ReadOnly Property cmSource() As CurrencyManager
        Get
            Return m_cmSource
        End Get
    End Property

    ''' <summary>
    ''' column is only the index passed to My_CheckCellEnabled handlers in the event args; nothing
    ''' here checks it against the grid's columns.
    ''' </summary>
    Public Sub New(column As Integer)
        MyBase.New()
        m_col = column
    End Sub

    'Override the inherited Paint function
    'Raise the CheckCellEnebled event and set the
    'BackBrush to LightGray ifthe cell is not enabled
    Protected Overrides Sub Paint(g As Graphics, bounds As Rectangle, source As CurrencyManager, rowNum As Integer, backBrush As Brush, foreBrush As Brush, alignToRight As Boolean)
        ' Any exception, including one thrown by a handler, is shown in a message box instead of
        ' reaching the grid. A failure before MyBase.Paint leaves the cell unpainted.
        Try
            ' Allow the client to dtermine if the cell is enabled or not
            Dim edcea As New DataGridEnableEventArgs(rowNum, m_col, True)
            RaiseEvent My_CheckCellEnabled(Me, edcea)

            ' If cell is not enabled, set the backBrush to LightGray
            If Not edcea.EnableValue OrElse Not m_Editable Then
                backBrush = Brushes.LightGray
            End If

            MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)
        Catch e As Exception
            MessageBox.Show("Error in CLS_GridColumnEnable:Paint>" & e.Message, "Error Enable Column Routine", MessageBoxButtons.OK)
        End Try

    End Sub

    'Override the inherited Edit function to  test
    'if the cell is enabled
    'If the cell is enabled, the DataGridTextBoxColumn Edit method is invoked
    'Do not invoke the EDit method if the cell is not enabled
    Protected Overrides Sub Edit(source As CurrencyManager, rowNum As Integer, bounds As Rectangle, [readOnly] As Boolean, instantText As String, cellIsVisible As Boolean)
        Try
            ' Allow the client to determine if the cell is enabled or not
            Dim edcea As New DataGridEnableEventArgs(rowNum, m_col, True)
            RaiseEvent My_CheckCellEnabled(Me, edcea)

            ' If the cell is enabled, enter edit mode
            If edcea.EnableValue AndAlso m_Editable Then
                MyBase.Edit(source, rowNum, bounds, [readOnly], instantText, cellIsVisible)

                ' CurrentRowNumber and cmSource change only when an edit really starts. Before the
                ' first edit they hold 0 and Nothing.
                m_CurrentRowNumber = rowNum

                'Set the CurrencyManger property
                m_cmSource = source

            End If
        Catch e As Exception
            MessageBox.Show("Error in CLS_GridColumnEnable:Edit" & e.Message, "Error Enable Column Routine", MessageBoxButtons.OK)
        End Try

    End Sub

End Class
