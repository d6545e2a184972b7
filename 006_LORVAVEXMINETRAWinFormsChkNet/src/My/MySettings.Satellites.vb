Namespace My

    ' Settings of the satellite downloads (CLS_ProductsProcess).
    Partial Friend NotInheritable Class MySettings

        ''' <summary>The ProductsService user, AES-encrypted with EVRERA's key.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("pFqYtxXsQXbgWKYCaTMlWPSY+8Y9dbiZMhI+zlRKU3Y=")>
        Public ReadOnly Property ProductsServiceUser() As String
            Get
                Return CType(Me("ProductsServiceUser"), String)
            End Get
        End Property

        ''' <summary>The ProductsService password, AES-encrypted with EVRERA's key.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("O6lS+H65Y33ynT86+zrI9qTXzUqfX33LxJBuOPOCnEU=")>
        Public ReadOnly Property ProductsServicePassword() As String
            Get
                Return CType(Me("ProductsServicePassword"), String)
            End Get
        End Property

        ''' <summary>The host whose name must resolve for the program to count as connected.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("localhost")>
        Public ReadOnly Property InternetCheckHost() As String
            Get
                Return CType(Me("InternetCheckHost"), String)
            End Get
        End Property

    End Class

End Namespace
