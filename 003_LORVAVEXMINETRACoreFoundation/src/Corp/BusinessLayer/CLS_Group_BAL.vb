Imports LORVAVEX.EVRERA.Classes

Namespace Corp.BusinessLayer
    Public Class CLS_Group_BAL
        ''' <summary>
        ''' Pure pass-through: the lookup by code and any error handling live in the data layer.
        ''' </summary>
        Public Shared Function GetGroupByCode(ByVal Code As String) As CLS_GROUP
            Return DataLayer.CLS_Group_DAL.GetGroupByCode(Code)
        End Function
    End Class
End Namespace
