Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

Namespace eBook.BusinessLayer.InternalBooks

    ''' <summary>The database procedures of the menu (book iProceduresDb).</summary>
    Public Class CLS_ProceduresDbBAL
        Public Function GetEntityObjects(ByVal Id As Integer) As CLS_ProceduresDbInfo
            Return New CLS_ProceduresDbDAL().GetEntityObject(Id)
        End Function
    End Class

    ''' <summary>The parameters a procedure asks for (book iProgramParameters).</summary>
    Public Class CLS_ProgramParametersBAL
        Public Function GetEntityObjectsList(ByVal ProcedureId As Integer) As List(Of CLS_ProgramParametersInfo)
            Return New CLS_ProgramParametersDAL().GetByProcedure(ProcedureId)
        End Function
    End Class

End Namespace
