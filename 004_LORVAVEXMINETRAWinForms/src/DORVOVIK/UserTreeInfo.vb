' Holds one user's identity, boss reference and depth level, and renders the name indented by that
' depth for display.
Namespace DORVOVIK
Public Class UserTreeInfo

    Public Sub New(ByVal UserId As Integer, ByVal UserLogin As String, ByVal UserName As String, UserBossId As Integer, ByVal UserLevel As Integer)
        Me.Id = UserId
        Me.Login = UserLogin
        Me.Name = UserName
        Me.BossId = UserBossId
        Me.Level = UserLevel
    End Sub

    Public Property Id As Integer
    Public Property Login As String
    Public Property Name As String
    Public Property BossId As Integer
    Public Property Level As Integer

    Public Overrides Function ToString() As String
        ' Indents five spaces per level, so Level 2 puts ten spaces before Name; Level 0 gives the
        ' bare name.
        Return String.Format("{0}{1}", Space(5 * Me.Level), Name)
    End Function
End Class
End Namespace
