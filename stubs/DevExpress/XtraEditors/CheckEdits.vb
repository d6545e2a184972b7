' Stand-in for the DevExpress.XtraEditors check and choice editors (the DevExpress WinForms suite is
' not served here): CheckEdit, RadioGroup and ListBoxControl.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors
    Public Class CheckEdit
        Inherits CheckBox
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ResumeLayout(True)
        End Sub


        Private _superTip As SuperToolTip
        Public Event EditValueChanged As EventHandler

        Public Sub New()
            AddHandler Properties.Changed, Sub(s, e) ApplyProperties()
        End Sub

        Public ReadOnly Property Properties As New RepositoryItemCheckEdit()
        Public Property StyleController As IStyleController
        Public Property MenuManager As IDXMenuManager

        Public Property SuperTip As SuperToolTip
            Get
                Return _superTip
            End Get
            Set(value As SuperToolTip)
                _superTip = value
                SuperTipHost.SetSuperTip(Me, value)
            End Set
        End Property

        <Bindable(True)>
        Public Property EditValue As Object
            Get
                ' The getter always gives a Boolean in this stub. DevExpress gives back the value
                ' that was set, or the matching ValueChecked or ValueUnchecked.
                Return Checked
            End Get
            Set(value As Object)
                ' Nothing and DBNull uncheck the box. Any other value goes through CBool, which
                ' throws for a value it cannot convert. DevExpress instead compares EditValue with
                ' Properties.ValueChecked, ValueUnchecked and ValueGrayed, and can show a grayed
                ' state.
                Checked = value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso CBool(value)
            End Set
        End Property

        ''' <summary>A user-defined check style shows the given pictures beside the caption.</summary>
        Private Sub ShowGlyph()
            If Properties.CheckStyle <> CheckStyles.UserDefined Then Return
            Dim img = If(Checked, If(Properties.ImageOptions.ImageChecked, Properties.PictureChecked),
                         If(Properties.ImageOptions.ImageUnchecked, Properties.PictureUnchecked))
            Image = img
            ImageAlign = ContentAlignment.MiddleLeft
            TextImageRelation = If(img Is Nothing, TextImageRelation.Overlay, TextImageRelation.ImageBeforeText)
        End Sub

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            MyBase.OnCheckedChanged(e)
            ShowGlyph()
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub ApplyProperties()
            Text = Properties.Caption
            AutoCheck = Not Properties.ReadOnly
            ShowGlyph()
            If Properties.GlyphAlignment = HorzAlignment.Far Then
                CheckAlign = ContentAlignment.MiddleRight
            ElseIf Properties.GlyphAlignment = HorzAlignment.Center Then
                CheckAlign = ContentAlignment.MiddleCenter
            Else
                CheckAlign = ContentAlignment.MiddleLeft
            End If
            Properties.Appearance.ApplyTo(Me)
        End Sub
    End Class

    ''' <summary>A set of radio buttons built from Properties.Items; EditValue is the chosen item's value.</summary>
    Public Class RadioGroup
        Inherits Panel
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ResumeLayout(True)
        End Sub


        Private _selectedIndex As Integer = -1
        Private ReadOnly _buttons As New List(Of RadioButton)

        Public Event SelectedIndexChanged As EventHandler
        Public Event EditValueChanged As EventHandler

        Public Sub New()
            AddHandler Properties.Changed, Sub(s, e) Rebuild()
            AddHandler Properties.Items.CollectionChanged, Sub(s, e) Rebuild()
        End Sub

        Public ReadOnly Property Properties As New RepositoryItemRadioGroup()
        Public Property StyleController As IStyleController
        Public Property MenuManager As IDXMenuManager

        Public Property SelectedIndex As Integer
            Get
                Return _selectedIndex
            End Get
            Set(value As Integer)
                If value < -1 OrElse value >= Properties.Items.Count Then value = -1
                If value = _selectedIndex Then Return
                _selectedIndex = value
                For i = 0 To _buttons.Count - 1
                    _buttons(i).Checked = (i = value)
                Next
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        <Bindable(True)>
        Public Property EditValue As Object
            Get
                Return If(_selectedIndex >= 0 AndAlso _selectedIndex < Properties.Items.Count, Properties.Items(_selectedIndex).Value, Nothing)
            End Get
            Set(value As Object)
                Dim idx = -1
                For i = 0 To Properties.Items.Count - 1
                    If Object.Equals(Properties.Items(i).Value, value) Then idx = i : Exit For
                Next
                SelectedIndex = idx
            End Set
        End Property

        Private Sub Rebuild()
            SuspendLayout()
            For Each b In _buttons
                Controls.Remove(b)
                b.Dispose()
            Next
            _buttons.Clear()
            Dim y = 3
            For i = 0 To Properties.Items.Count - 1
                Dim item = Properties.Items(i)
                Dim index = i
                Dim b As New RadioButton With {.Text = item.Description, .Enabled = item.Enabled AndAlso Not Properties.ReadOnly,
                                               .Checked = (i = _selectedIndex), .AutoSize = True, .Location = New Point(6, y)}
                AddHandler b.CheckedChanged, Sub(s, e)
                                                 If DirectCast(s, RadioButton).Checked Then SelectedIndex = index
                                             End Sub
                ' Buttons stack in one column 22 pixels apart in this stub. DevExpress lays the
                ' items out by Properties.Columns and the control's size.
                y += 22
                _buttons.Add(b)
                Controls.Add(b)
            Next
            ResumeLayout()
        End Sub
    End Class

    Public Class ListBoxControl
        Inherits ListBox
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ResumeLayout(True)
        End Sub


        Public Property StyleController As IStyleController
        Public Property MenuManager As IDXMenuManager
    End Class

    Public Class CheckedListBoxControl
        Inherits CheckedListBox
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ResumeLayout(True)
        End Sub


        Public Property StyleController As IStyleController
    End Class
End Namespace
