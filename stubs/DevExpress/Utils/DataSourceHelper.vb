' Part of the DevExpress stand-in (the DevExpress WinForms suite is not served here): reads the list
' behind a data source and the fields of its items, as the stand-in's bound controls need.
Imports System.ComponentModel

Namespace DevExpress.Utils
    Friend NotInheritable Class DataSourceHelper
        Private Sub New()
        End Sub

        ''' <summary>The list a data source stands for (a DataTable gives its default view).</summary>
        Public Shared Function GetList(ByVal dataSource As Object, ByVal dataMember As String) As IList
            If dataSource Is Nothing Then Return New ArrayList()
            Dim source = dataSource
            If TypeOf source Is DataSet AndAlso Not String.IsNullOrEmpty(dataMember) Then source = DirectCast(source, DataSet).Tables(dataMember)
            If TypeOf source Is IListSource Then source = DirectCast(source, IListSource).GetList()
            Dim list = TryCast(source, IList)
            If list IsNot Nothing Then Return list
            If TypeOf source Is IEnumerable Then Return New ArrayList(DirectCast(source, IEnumerable).Cast(Of Object)().ToList())
            Return New ArrayList From {source}
        End Function

        ''' <summary>The fields of the list's items.</summary>
        Public Shared Function GetItemProperties(ByVal dataSource As Object, ByVal dataMember As String) As PropertyDescriptorCollection
            Dim list = GetList(dataSource, dataMember)
            If TypeOf list Is ITypedList Then Return DirectCast(list, ITypedList).GetItemProperties(Nothing)
            If list.Count > 0 AndAlso list(0) IsNot Nothing Then Return TypeDescriptor.GetProperties(list(0))
            Dim indexer = list.GetType().GetProperties().FirstOrDefault(Function(p) p.Name = "Item" AndAlso p.GetIndexParameters().Length = 1 AndAlso p.PropertyType IsNot GetType(Object))
            If indexer IsNot Nothing Then Return TypeDescriptor.GetProperties(indexer.PropertyType)
            Return New PropertyDescriptorCollection(New PropertyDescriptor() {})
        End Function
    End Class
End Namespace
