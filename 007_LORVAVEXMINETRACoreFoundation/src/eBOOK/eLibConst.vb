Namespace eBook
    ''' <summary>
    ''' Constants of the eBook library that the entity objects read: the Id of a record that is not
    ''' saved yet, and the names of the columns the entities build.
    ''' </summary>
    Public Module eLibConst
        ''' <summary>
        ''' The Id of a record not saved yet: the business layers insert a record whose Id is 0 and
        ''' update any other.
        ''' </summary>
        Public Const KEY_NEW As Integer = 0

        Public Class DatabaseFields
            Public Class SpecialEvents
                Public Const EventName As String = "EventName"
            End Class
        End Class
    End Module
End Namespace
