Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

Namespace InternalBooks

    ''' <summary>The OLAP cubes (book OLAPCube): a report as data source.</summary>
    Public Class CLS_OLAPCubeDAL
        Inherits CLS_InternalBookDAL(Of CLS_OLAPCubeInfo)

        Public Sub New()
            MyBase.New("OLAPCube")
        End Sub
    End Class

    ''' <summary>The layout of the fields of the OLAP cubes (book OLAPCubeFieldsCfg).</summary>
    Public Class CLS_OLAPCubeFieldsCfgDAL
        Inherits CLS_InternalBookDAL(Of CLS_OLAPCubeFieldsCfgInfo)

        Public Sub New()
            MyBase.New("OLAPCubeFieldsCfg")
        End Sub

        Public Function GetByCube(ByVal OLAPCubeId As Integer) As List(Of CLS_OLAPCubeFieldsCfgInfo)
            Return Map.SelectWhere(ConnectionString, Col("OLAPCubeId") & " = @c", New SqlParameter("@c", OLAPCubeId))
        End Function
    End Class

End Namespace
