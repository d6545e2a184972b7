' Describes one extra control placed on a template page: its type, position, size and tab order,
' plus the report, book or view that feeds it. Relations links that source's fields to the
' target's prompts.
Namespace eBook.EntityObjects.InternalBooks
    Public Class CLS_ComplementaryTemplateControlInfo
        Public Enum eControlSourceTypes
            None = 0
            Report = 1
            Book = 2
            View = 3
        End Enum

        Public Enum eTemplateComplementaryControlTypes
            DataGrid = 0
            Label = 1
        End Enum

        Public Sub New()
        End Sub

        Public Property Id As Integer

        Public Property ControlType As eTemplateComplementaryControlTypes
        Public Property Name As String
        Public Property Caption As String
        Public Property CoordX As Short
        Public Property CoordY As Short
        Public Property TemplateId As Integer
        Public Property PageIndex As Short
        ''' <summary>
        ''' A new control is 112 high and 100 wide unless these are set.
        ''' </summary>
        Public Property Height As Short = 112
        Public Property Width As Short = 100
        ''' <summary>
        ''' Defaults to None (0), so a new control has no data source until one is set.
        ''' </summary>
        Public Property SourceType As eControlSourceTypes
        Public Property SourceId() As Integer
        Public Property TabIndex() As Integer
        ''' <summary>
        ''' Starts as Nothing; assign a list before adding relations.
        ''' </summary>
        Public Property Relations() As List(Of CLS_ComplementaryTemplateControlRelationInfo)

    End Class
End Namespace
