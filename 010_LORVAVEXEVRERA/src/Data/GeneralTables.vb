Namespace Data
    ''' <summary>
    ''' General tables shared by the framework's windows: ProgressTable reports the progress of a
    ''' long job (a title and a percentage) to whatever window is bound to it.
    ''' </summary>
    <Serializable()>
    Partial Public Class GeneralTables
        Inherits DataSet

        ''' <summary>
        ''' The set's single table is named "ProgressTable".
        ''' </summary>
        Public Sub New()
            MyBase.New("GeneralTables")
            Me.Tables.Add(New ProgressTableDataTable())
        End Sub

        <Serializable()>
        Partial Public Class ProgressTableDataTable
            Inherits DataTable

            ''' <summary>
            ''' Titulo holds the title text, and Porcentaje the percentage as a whole number.
            ''' </summary>
            Public Sub New()
                MyBase.New("ProgressTable")
                Me.Columns.Add("Titulo", GetType(String))
                Me.Columns.Add("Porcentaje", GetType(Integer))
            End Sub

            ''' <summary>
            ''' The cast holds because NewRowFromBuilder makes every row of this table a
            ''' ProgressTableRow.
            ''' </summary>
            Public Function NewProgressTableRow() As ProgressTableRow
                Return CType(Me.NewRow(), ProgressTableRow)
            End Function

            ''' <summary>
            ''' DataTable calls this for each new row, including rows made by NewRow.
            ''' </summary>
            Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
                Return New ProgressTableRow(builder)
            End Function

            ''' <summary>
            ''' Tells DataTable which row type its rows use.
            ''' </summary>
            Protected Overrides Function GetRowType() As Type
                Return GetType(ProgressTableRow)
            End Function
        End Class

        Partial Public Class ProgressTableRow
            Inherits DataRow

            Friend Sub New(ByVal builder As DataRowBuilder)
                MyBase.New(builder)
            End Sub

            ''' <summary>
            ''' A DBNull title reads as an empty string, and the setter stores the value as given.
            ''' </summary>
            Public Property Titulo As String
                Get
                    Return If(IsDBNull(Me("Titulo")), String.Empty, CStr(Me("Titulo")))
                End Get
                Set(ByVal value As String)
                    Me("Titulo") = value
                End Set
            End Property

            ''' <summary>
            ''' A DBNull percentage reads as 0.
            ''' </summary>
            Public Property Porcentaje As Integer
                Get
                    Return If(IsDBNull(Me("Porcentaje")), 0, CInt(Me("Porcentaje")))
                End Get
                Set(ByVal value As Integer)
                    Me("Porcentaje") = value
                End Set
            End Property
        End Class
    End Class
End Namespace
