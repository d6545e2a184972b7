''' <summary>
''' Holds one shared text value looked up through StringResolver by numeric key.
''' </summary>
Friend Module AppStrings
    ''' <summary>
    ''' Resolved once, when the module's fields are first initialized.
    ''' </summary>
    Public Text As String = StringResolver.GetString(466953628)
End Module
