' Holds a theme name and a culture name and applies them to the default skin and to the calling
' thread's culture. The defaults are a fixed theme and the current thread's culture.
Imports LORVAVEX.EVRERA
Namespace Global.LORVAVEX
Public Class CLS_Customization
    Public Sub New()
        ' With this default, Apply leaves the culture unchanged unless the property is reassigned.
        CultureFormat = System.Threading.Thread.CurrentThread.CurrentCulture.Name
        Theme = "DevExpress v20.1"
    End Sub
    Public Property CultureFormat As String
    Public Property Theme As String
    Public Sub Apply()
        ' A skin is set only when the name is non-empty and differs from the active skin.
        If Not String.IsNullOrEmpty(Theme) AndAlso Not DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName.Equals(Theme) Then DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(Theme)
        ' This changes only the calling thread's culture, not the culture of other threads.
        If Not String.IsNullOrEmpty(CultureFormat) AndAlso Not System.Threading.Thread.CurrentThread.CurrentCulture.Name.Equals(CultureFormat) Then System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(CultureFormat)

    End Sub
End Class
End Namespace
