' Stand-in for the DevExpress.XtraEditors forms and containers (the DevExpress WinForms suite is not
' served here): XtraForm, XtraUserControl, XtraScrollableControl and PanelControl.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.Utils.Menu
    ''' <summary>A component that gives editors their context menus (the ribbon or bar manager).</summary>
    Public Interface IDXMenuManager
    End Interface
End Namespace

Namespace DevExpress.XtraEditors
    ''' <summary>A control whose look the editors that name it as StyleController take.</summary>
    Public Interface IStyleController
        ReadOnly Property Appearance As AppearanceObject
    End Interface

    Public Class FormIconOptions
        Private ReadOnly _form As Form

        Friend Sub New(ByVal form As Form)
            _form = form
        End Sub

        Public Property Icon As Icon
            Get
                Return _form.Icon
            End Get
            Set(value As Icon)
                If value IsNot Nothing Then _form.Icon = value
            End Set
        End Property

        ''' <summary>
        ''' Image is only stored, so the form's icon comes from Icon alone here. In DevExpress an
        ''' IconOptions image is shown as the form's icon.
        ''' </summary>
        Public Property Image As Image
    End Class

    Public Class XtraForm
        Inherits Form

        Public Sub New()
            IconOptions = New FormIconOptions(Me)
        End Sub

        Public ReadOnly Property IconOptions As FormIconOptions
        Public ReadOnly Property LookAndFeel As DevExpress.LookAndFeel.UserLookAndFeel = DevExpress.LookAndFeel.UserLookAndFeel.Default
    End Class

    Public Class XtraUserControl
        Inherits UserControl
    End Class

    Public Class XtraScrollableControl
        Inherits ScrollableControl
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ResumeLayout(True)
        End Sub


        Public Sub New()
            AutoScroll = True
        End Sub
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ResumeLayout(True)
        End Sub


        Private _borderStyle As BorderStyles = BorderStyles.Default

        Public Sub New()
            AddHandler Appearance.Changed, Sub(s, e) Appearance.ApplyTo(Me)
            MyBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject()

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return _borderStyle
            End Get
            Set(value As BorderStyles)
                _borderStyle = value
                MyBase.BorderStyle = If(value = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None,
                                        If(value = BorderStyles.Style3D, System.Windows.Forms.BorderStyle.Fixed3D, System.Windows.Forms.BorderStyle.FixedSingle))
            End Set
        End Property
    End Class

    Public Class GroupControl
        Inherits GroupBox
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ResumeLayout(True)
        End Sub

    End Class
End Namespace
