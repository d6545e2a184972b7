''' <summary>
''' A splash window that, after InitializeComponent, hooks its Load event so the title label gets
''' the application name from My.TextResources. Paired Friend accessors expose two labels and two
''' layout tables to the rest of the assembly.
''' </summary>
Public NotInheritable Class SplashForm

    Public Sub New()
        InitializeComponent()
        ' Attached at run time rather than with Handles, so SplashForm_Load runs when the form
        ' first loads.
        AddHandler Load, AddressOf SplashForm_Load
    End Sub

    Friend Function GetTitleLabel() As System.Windows.Forms.Label
        Return _titleLabel
    End Function

    ''' <summary>
    ''' Synchronized locks the whole instance for each setter, so concurrent setters run one at a
    ''' time. The getters take no lock.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)>
    Friend Sub SetTitleLabel(ByVal value As System.Windows.Forms.Label)
        _titleLabel = value
    End Sub

    Friend Function GetMessageLabel() As System.Windows.Forms.Label
        Return _messageLabel
    End Function

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)>
    Friend Sub SetMessageLabel(ByVal value As System.Windows.Forms.Label)
        _messageLabel = value
    End Sub

    Friend Function GetRootTable() As System.Windows.Forms.TableLayoutPanel
        Return _rootTable
    End Function

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)>
    Friend Sub SetRootTable(ByVal value As System.Windows.Forms.TableLayoutPanel)
        _rootTable = value
    End Sub

    Friend Function GetContentTable() As System.Windows.Forms.TableLayoutPanel
        Return _contentTable
    End Function

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)>
    Friend Sub SetContentTable(ByVal value As System.Windows.Forms.TableLayoutPanel)
        _contentTable = value
    End Sub

    ''' <summary>Shows the program's name in the title before the splash appears.</summary>
    Private Sub SplashForm_Load(ByVal sender As Object, ByVal e As EventArgs)
        ' Reading through the getter means a label swapped in with SetTitleLabel before Load is
        ' the one that gets the name.
        GetTitleLabel().Text = My.TextResources.ApplicationName
    End Sub

End Class
