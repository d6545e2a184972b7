Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

Namespace InternalBooks

    ''' <summary>The database procedures offered as menu elements (book iProceduresDb).</summary>
    Public Class CLS_ProceduresDbDAL
        Inherits CLS_InternalBookDAL(Of CLS_ProceduresDbInfo)
        Public Sub New()
            MyBase.New("iProceduresDb")
        End Sub
    End Class

    ''' <summary>The parameters of each procedure (book iProgramParameters), in their order.</summary>
    Public Class CLS_ProgramParametersDAL
        Inherits CLS_InternalBookDAL(Of CLS_ProgramParametersInfo)
        Public Sub New()
            MyBase.New("iProgramParameters")
        End Sub
        Public Function GetByProcedure(ByVal ProcedureId As Integer) As List(Of CLS_ProgramParametersInfo)
            Return Map.SelectWhere(ConnectionString, "[ProcedureId] = @p", New SqlParameter("@p", ProcedureId))
        End Function
    End Class

End Namespace
