' Holds a trigger's name, description, code, script text and the book name it targets, plus three
' insert, update and delete markers, with FieldNames supplying one string key per property.
Namespace eBook.EntityObjects.InternalBooks
Public Class CLS_TriggersSQL_Info
    Public Property Id As Integer
    Public Property Name As String
    Public Property Description As String
    Public Property Code As String
    Public Property TriggerScript As String
    Public Property BookNameTrigger As String
    ''' <summary>
    ''' These three markers are Integer, not Boolean, so code reading them must compare numeric
    ''' values or convert them.
    ''' </summary>
    Public Property IsTriggerInserted As Integer
    Public Property IsTriggerUpdated As Integer
    Public Property IsTriggerDeleted As Integer

    Public Class FieldNames
        ''' <summary>
        ''' Id's key text is num_Doc rather than Id; every other key repeats its property name
        ''' exactly.
        ''' </summary>
        Public Const Id As String = "num_Doc"
        Public Const Name As String = "Name"
        Public Const Description As String = "Description"
        Public Const Code As String = "Code"
        Public Const TriggerScript As String = "TriggerScript"
        Public Const BookNameTrigger As String = "BookNameTrigger"
        Public Const IsTriggerInserted As String = "IsTriggerInserted"
        Public Const IsTriggerUpdated As String = "IsTriggerUpdated"
        Public Const IsTriggerDeleted As String = "IsTriggerDeleted"
    End Class


End Class

End Namespace
