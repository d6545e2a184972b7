Imports DevExpress.XtraEditors

Namespace Controls
''' <summary>
''' The web proxy through which the licence calls go: server, port and the user, password and
''' domain of its credentials (xProxyConfig hosts it; xCNC140010 builds the WebProxy from it).
''' </summary>
Public Class ProxyConfigurationXtraUserControl
    Inherits XtraUserControl

    Friend WithEvents ProxyServerTextEdit As New TextEdit() With {.Name = "ProxyServerTextEdit"}
    Friend WithEvents ProxyPortTextEdit As New TextEdit() With {.Name = "ProxyPortTextEdit"}
    Friend WithEvents ProxyUserNameTextEdit As New TextEdit() With {.Name = "ProxyUserNameTextEdit"}
    Friend WithEvents ProxyPassTextEdit As New TextEdit() With {.Name = "ProxyPassTextEdit"}
    Friend WithEvents ProxyDomainTextEdit As New TextEdit() With {.Name = "ProxyDomainTextEdit"}

    ''' <summary>
    ''' Each caption belongs to the edit at the same index, so the two arrays must keep the same
    ''' order and length. Row i puts its label at y = 10 + i * 28 and its edit two pixels higher;
    ''' the Domain row (i = 4) sits at y = 122 and 120, which fits inside the 150-pixel height.
    ''' </summary>
    Public Sub New()
        Dim captions As String() = {"Server", "Port", "User", "Password", "Domain"}
        Dim edits As TextEdit() = {ProxyServerTextEdit, ProxyPortTextEdit, ProxyUserNameTextEdit, ProxyPassTextEdit, ProxyDomainTextEdit}
        ProxyPassTextEdit.Properties.PasswordChar = "*"c
        For i As Integer = 0 To edits.Length - 1
            Controls.Add(New LabelControl() With {.Text = captions(i), .Location = New Drawing.Point(8, 10 + i * 28), .Size = New Drawing.Size(80, 20)})
            edits(i).Location = New Drawing.Point(90, 8 + i * 28)
            edits(i).Size = New Drawing.Size(220, 20)
            Controls.Add(edits(i))
        Next
        Size = New Drawing.Size(320, 150)
    End Sub

    Public ReadOnly Property ProxyServer As String
        Get
            ' Surrounding spaces are trimmed, so " host " returns "host".
            Return ProxyServerTextEdit.Text.Trim()
        End Get
    End Property

    Public ReadOnly Property ProxyPort As Integer
        Get
            ' Val reads only the leading number and stops at the first other character, so "8080x"
            ' gives 8080, and empty or non-numeric text gives 0 instead of throwing.
            Return CInt(Val(ProxyPortTextEdit.Text))
        End Get
    End Property

    ''' <summary>
    ''' Unlike the server name, the user name, password and domain are returned exactly as typed,
    ''' without trimming.
    ''' </summary>
    Public ReadOnly Property ProxyUserName As String
        Get
            Return ProxyUserNameTextEdit.Text
        End Get
    End Property

    Public ReadOnly Property ProxyPass As String
        Get
            Return ProxyPassTextEdit.Text
        End Get
    End Property

    Public ReadOnly Property ProxyDomain As String
        Get
            Return ProxyDomainTextEdit.Text
        End Get
    End Property

End Class
End Namespace
