' The program in the sample packages of the ProductsService stand-in (stubs/WebServices): built under
' each product's exe name with its version's file version (make-packages.sh), it prints both.
Module Program
    Sub Main()
        Dim Name As Reflection.AssemblyName = Reflection.Assembly.GetEntryAssembly().GetName()
        Console.WriteLine("{0} {1}", Name.Name, Name.Version)
    End Sub
End Module
