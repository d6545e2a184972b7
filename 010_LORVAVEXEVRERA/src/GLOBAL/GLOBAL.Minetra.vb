Partial Public Module [GLOBAL]
    ''' <summary>The file of the corporate DbMinetra connection (CLS_ConfigCorp), beside the program unless set.</summary>
    Public Property MinetraConfigPath As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, BusinessLayer.CLS_ConfigCorp.DefaultFileName)
End Module
