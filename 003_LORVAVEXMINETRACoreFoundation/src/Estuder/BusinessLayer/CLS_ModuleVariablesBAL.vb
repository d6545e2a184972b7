' Thin pass-through for module variable records: insert, update, delete, lookup and help-table
' reads all go to a data-layer object created with the instance. The connection string is kept in
' a local field and copied onto that object each time it is set.
Namespace Estuder.BusinessLayer
Public Class CLS_ModuleVariablesBAL
    Private _connectionstring As String
    Private cx As New DataLayer.CLS_ModuleVariablesDAL

    Public Property ConnectionString() As String
        Get
            Return _connectionstring
        End Get
        Set(ByVal value As String)
            _connectionstring = value
            ' Each assignment is forwarded, so setting the property again switches the data layer
            ' to the new value.
            If Not cx Is Nothing Then cx.ConnectionString = _connectionstring
        End Set
    End Property

    Public Function Insert(ByVal ModuleVariablesInfo As EntityObjects.CLS_ModuleVariablesInfo) As Integer
        Return cx.Insert(ModuleVariablesInfo)
    End Function

    Public Function Update(ByVal ModuleVariablesInfo As EntityObjects.CLS_ModuleVariablesInfo) As Integer
        Return cx.Update(ModuleVariablesInfo)
    End Function

    Public Function Delete(ByVal ModuleVarianlesInfo As EntityObjects.CLS_ModuleVariablesInfo) As Integer
        Return cx.Delete(ModuleVarianlesInfo)
    End Function

    ''' <summary>
    ''' The passed info object is handed on unchanged, and the data layer's array of matching
    ''' records is returned.
    ''' </summary>
    Public Function findBy(ByVal Var As EntityObjects.CLS_ModuleVariablesInfo) As EntityObjects.CLS_ModuleVariablesInfo()
        Return cx.findBy(Var)
    End Function

    Public Function GetSimpleHelpTable() As DataTable
        Return cx.GetSimpleHelpTable()
    End Function

    ''' <summary>
    ''' The option type string goes to the data layer's matching overload instead of the
    ''' parameterless one.
    ''' </summary>
    Public Function GetSimpleHelpTable(ByVal OptionType As String) As DataTable
        Return cx.GetSimpleHelpTable(OptionType)
    End Function


End Class
End Namespace
