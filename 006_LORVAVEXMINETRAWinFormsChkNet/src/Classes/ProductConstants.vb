Namespace Classes

    ''' <summary>Names of the tables that CLS_ProductsProcess builds.</summary>
    Public NotInheritable Class DataTableNames
        Private Sub New()
        End Sub
        Public Const Productos As String = "Productos"
    End Class

    ''' <summary>Column names of the product table (DataTableNames.Productos).</summary>
    Public NotInheritable Class ConstantsProduct
        Private Sub New()
        End Sub
        Public Const ProductName As String = "ProductName"
        Public Const ProductDescription As String = "ProductDescription"
        Public Const ProductIcon As String = "ProductIcon"
        Public Const ProductChecked As String = "ProductChecked"
        Public Const ProductURL As String = "ProductURL"
        Public Const ProductVersion As String = "ProductVersion"
    End Class

    ''' <summary>Satellite names with a role of their own.</summary>
    Public NotInheritable Class NameSatellites
        Private Sub New()
        End Sub
        ''' <summary>The core program (athcore.exe); its files are always required.</summary>
        Public Const SatelliteNucleo As String = "athcore"
    End Class

End Namespace
