' Stand-in for DevExpress.XtraBars.Docking (the DevExpress WinForms suite is not served here): a
' dock manager whose panels dock on its form, and the panels themselves.
Imports System.ComponentModel

Namespace DevExpress.XtraBars.Docking.Helpers
    Public Enum HidePanelsImmediatelyMode
        [Default]
        Always
        Never
    End Enum
End Namespace

Namespace DevExpress.XtraBars.Docking
    Public Enum DockingStyle
        Float
        Top
        Bottom
        Left
        Right
        Fill
    End Enum

    Public Enum DockVisibility
        Visible
        Hidden
        AutoHide
    End Enum

    Public Class DockingOptions
        Public Property HidePanelsImmediately As Helpers.HidePanelsImmediatelyMode = Helpers.HidePanelsImmediatelyMode.Default
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowMaximizeButton As Boolean = True
        Public Property ShowAutoHideButton As Boolean = True
    End Class

    ''' <summary>A captioned panel that docks on a side of the manager's form.</summary>
    Public Class DockPanel
        Inherits Panel

        Private _dock As DockingStyle = DockingStyle.Left
        Private _visibility As DockVisibility = DockVisibility.Visible
        Private ReadOnly _caption As New Label With {.Dock = DockStyle.Top, .Height = 20, .BackColor = SystemColors.ActiveCaption, .ForeColor = SystemColors.ActiveCaptionText}

        Public Sub New()
            ControlContainer = New Panel With {.Dock = DockStyle.Fill}
            Controls.Add(ControlContainer)
            Controls.Add(_caption)
        End Sub

        Public ReadOnly Property ControlContainer As Panel
        Public Property ID As Guid = Guid.NewGuid()
        Public Property OriginalSize As Size

        Public Overrides Property Text As String
            Get
                Return _caption.Text
            End Get
            Set(value As String)
                _caption.Text = value
            End Set
        End Property

        Public Shadows Property Dock As DockingStyle
            Get
                Return _dock
            End Get
            Set(value As DockingStyle)
                _dock = value
                ' Float maps to DockStyle.None, so a floating panel stays a child of the form at
                ' its own location. In DevExpress, a floating panel sits in a window of its own.
                MyBase.Dock = If(value = DockingStyle.Top, DockStyle.Top, If(value = DockingStyle.Bottom, DockStyle.Bottom,
                              If(value = DockingStyle.Right, DockStyle.Right, If(value = DockingStyle.Fill, DockStyle.Fill,
                              If(value = DockingStyle.Left, DockStyle.Left, DockStyle.None)))))
            End Set
        End Property

        Public Property Visibility As DockVisibility
            Get
                Return _visibility
            End Get
            Set(value As DockVisibility)
                _visibility = value
                ' AutoHide leaves the panel shown in full in this stub. In DevExpress, an
                ' auto-hidden panel shrinks to a tab on the form's edge and slides out when
                ' pointed at.
                Visible = value <> DockVisibility.Hidden
            End Set
        End Property
    End Class

    Public Class DockManager
        Inherits Component
        Implements ISupportInitialize

        Private _form As ContainerControl
        Private _defaultLayout As Byte()

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property DockingOptions As New DockingOptions()
        Public ReadOnly Property Panels As New List(Of DockPanel)
        Public ReadOnly Property TopZIndexControls As New Specialized.StringCollection()
        Public Property DockModeVS2005FadeFramesCount As Integer = 1
        Public Property DockModeVS2005FadeSpeed As Integer = 1
        Public Property MenuManager As Object

        Public ReadOnly Property RootPanels As List(Of DockPanel)
            Get
                ' Every panel counts as a root panel in this stub. DevExpress's RootPanels lists
                ' only panels that are not held inside another panel, such as a tab container.
                Return Panels
            End Get
        End Property

        Public Property Form As ContainerControl
            Get
                Return _form
            End Get
            Set(value As ContainerControl)
                _form = value
                For Each p In Panels
                    If value IsNot Nothing AndAlso p.Parent Is Nothing Then value.Controls.Add(p)
                Next
            End Set
        End Property

        Public Function AddPanel(ByVal dock As DockingStyle) As DockPanel
            Dim p As New DockPanel With {.Dock = dock}
            Panels.Add(p)
            If _form IsNot Nothing Then _form.Controls.Add(p)
            Return p
        End Function

        Public Sub RemovePanel(ByVal panel As DockPanel)
            Panels.Remove(panel)
            If panel.Parent IsNot Nothing Then panel.Parent.Controls.Remove(panel)
        End Sub

        ''' <summary>Writes each panel's name, dock, visibility and size as XML.</summary>
        Public Sub SaveLayoutToStream(ByVal stream As IO.Stream)
            Dim doc As New XElement("DockManager",
                Panels.Select(Function(p) New XElement("Panel", New XAttribute("Name", p.Name),
                    New XAttribute("Dock", CInt(p.Dock)), New XAttribute("Visibility", CInt(p.Visibility)),
                    New XAttribute("Width", p.Width), New XAttribute("Height", p.Height))))
            Dim bytes = System.Text.Encoding.UTF8.GetBytes(doc.ToString())
            stream.Write(bytes, 0, bytes.Length)
        End Sub

        Public Sub RestoreLayoutFromStream(ByVal stream As IO.Stream)
            Dim doc = XElement.Load(stream)
            For Each e In doc.Elements("Panel")
                Dim p = Panels.FirstOrDefault(Function(x) x.Name = CStr(e.Attribute("Name")))
                If p Is Nothing Then Continue For
                p.Dock = CType(CInt(e.Attribute("Dock")), DockingStyle)
                p.Visibility = CType(CInt(e.Attribute("Visibility")), DockVisibility)
                p.Size = New Size(CInt(e.Attribute("Width")), CInt(e.Attribute("Height")))
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Takes up the panels the designer put on the form.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _form Is Nothing Then Return
            For Each p In _form.Controls.OfType(Of DockPanel)()
                If Not Panels.Contains(p) Then Panels.Add(p)
            Next
            Using ms As New IO.MemoryStream()
                SaveLayoutToStream(ms)
                _defaultLayout = ms.ToArray()
            End Using
        End Sub

        ''' <summary>Puts the panels back as the designer left them.</summary>
        Public Sub RestoreDefaultLayout()
            If _defaultLayout Is Nothing Then Return
            Using ms As New IO.MemoryStream(_defaultLayout)
                RestoreLayoutFromStream(ms)
            End Using
        End Sub
    End Class
End Namespace
