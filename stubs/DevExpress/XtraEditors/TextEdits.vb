' Stand-in for the DevExpress.XtraEditors text editors (the DevExpress WinForms suite is not served
' here): TextEdit, ButtonEdit, MemoEdit, SpinEdit, LookUpEdit and HyperLinkEdit, each on the nearest
' WinForms control, holding its EditValue and raising EditValueChanging/EditValueChanged.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors
    ''' <summary>Shared pieces of the editors: error text and the buttons shown beside the text.</summary>
    Friend NotInheritable Class EditorSupport
        Private Shared ReadOnly Errors As New ErrorProvider() With {.BlinkStyle = ErrorBlinkStyle.NeverBlink}

        Private Sub New()
        End Sub

        Public Shared Sub SetErrorText(ByVal ctl As Control, ByVal text As String)
            Errors.SetError(ctl, If(text, ""))
        End Sub

        ''' <summary>Shows each visible button (except the kinds the control draws itself) as a small
        ''' button docked on the right of the editor; a click calls pressed.</summary>
        Public Shared Sub SyncButtons(ByVal host As Control, ByVal buttons As EditorButtonCollection,
                                      ByVal skip As Func(Of EditorButton, Boolean),
                                      ByVal pressed As Action(Of EditorButton))
            For Each old In host.Controls.OfType(Of Button)().Where(Function(b) TypeOf b.Tag Is EditorButton).ToList()
                host.Controls.Remove(old)
                old.Dispose()
            Next
            For Each eb In buttons.Reverse()
                If Not eb.Visible OrElse skip(eb) Then Continue For
                Dim b As New Button With {.Text = eb.DisplayText(), .Tag = eb, .Dock = DockStyle.Right,
                                          .Width = If(eb.Width > 0, eb.Width, 18), .Enabled = eb.Enabled,
                                          .FlatStyle = FlatStyle.Flat, .TabStop = False, .Cursor = Cursors.Default}
                b.FlatAppearance.BorderSize = 0
                If eb.ImageOptions IsNot Nothing AndAlso eb.ImageOptions.Image IsNot Nothing Then b.Image = eb.ImageOptions.Image
                Dim target = eb
                AddHandler b.Click, Sub(s, e) pressed(target)
                host.Controls.Add(b)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' TextEdit here is a WinForms TextBox. In DevExpress it derives from BaseEdit, so code that
    ''' relies on the BaseEdit members is not exercised by this stub.
    ''' </summary>
    Public Class TextEdit
        Inherits TextBox
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ResumeLayout(True)
        End Sub


        Private _editValue As Object
        Private _settingText As Boolean
        Private _errorText As String = ""
        Private _superTip As SuperToolTip
        Protected _properties As RepositoryItemTextEdit

        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As ChangingEventHandler

        Public Sub New()
            Me.New(New RepositoryItemTextEdit())
        End Sub

        Protected Sub New(ByVal properties As RepositoryItemTextEdit)
            _properties = properties
            AddHandler _properties.Changed, Sub(s, e) ApplyProperties()
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return _properties
            End Get
        End Property

        ''' <summary>
        ''' StyleController and MenuManager are only stored here and change nothing on the control.
        ''' In DevExpress, a style controller applies its appearance and border settings to the
        ''' editor.
        ''' </summary>
        Public Property StyleController As IStyleController
        Public Property MenuManager As IDXMenuManager
        Public Property IsModified As Boolean

        Public Property SuperTip As SuperToolTip
            Get
                Return _superTip
            End Get
            Set(value As SuperToolTip)
                _superTip = value
                SuperTipHost.SetSuperTip(Me, value)
            End Set
        End Property

        Public Property ErrorText As String
            Get
                Return _errorText
            End Get
            Set(value As String)
                _errorText = If(value, "")
                EditorSupport.SetErrorText(Me, _errorText)
            End Set
        End Property

        <Bindable(True)>
        Public Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(value As Object)
                ChangeEditValue(value, True)
            End Set
        End Property

        ''' <summary>Asks EditValueChanging, stores the value, shows it and raises EditValueChanged.</summary>
        Protected Function ChangeEditValue(ByVal value As Object, ByVal showIt As Boolean) As Boolean
            If Object.Equals(value, _editValue) Then Return True
            Dim e As New ChangingEventArgs(_editValue, value)
            RaiseEvent EditValueChanging(Me, e)
            If e.Cancel Then
                If Not showIt Then ShowText(_editValue)
                Return False
            End If
            _editValue = e.NewValue
            If showIt OrElse Not Object.Equals(e.NewValue, value) Then ShowText(_editValue)
            OnEditValueChanged()
            Return True
        End Function

        Protected Overridable Sub OnEditValueChanged()
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub ShowText(ByVal value As Object)
            _settingText = True
            Try
                Text = Properties.GetDisplayText(value)
            Finally
                _settingText = False
            End Try
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If Not _settingText Then
                IsModified = True
                ChangeEditValue(If(Text = "" AndAlso _editValue Is Nothing, Nothing, CObj(Text)), False)
            End If
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            If Not Properties.Mask.IsMatch(Text) Then
                ErrorText = Properties.Mask.EditMask
            ElseIf _errorText <> "" AndAlso Properties.Mask.MaskType = Mask.MaskType.RegEx Then
                ErrorText = ""
            End If
            MyBase.OnValidating(e)
        End Sub

        Protected Overridable Sub ApplyProperties()
            ' A MaxLength of 0 becomes the TextBox default of 32767 characters here. In
            ' DevExpress, a MaxLength of 0 means no limit on the length.
            MaxLength = If(Properties.MaxLength > 0, Properties.MaxLength, 32767)
            CharacterCasing = Properties.CharacterCasing
            PasswordChar = Properties.PasswordChar
            [ReadOnly] = Properties.ReadOnly
            Properties.Appearance.ApplyTo(Me)
        End Sub
    End Class

    Public Class ButtonEdit
        Inherits TextEdit

        Public Event ButtonClick As ButtonPressedEventHandler
        Public Event ButtonPressed As ButtonPressedEventHandler

        Public Sub New()
            Me.New(New RepositoryItemButtonEdit())
        End Sub

        Protected Sub New(ByVal properties As RepositoryItemButtonEdit)
            MyBase.New(properties)
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return CType(_properties, RepositoryItemButtonEdit)
            End Get
        End Property

        Protected Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            EditorSupport.SyncButtons(Me, Properties.Buttons, Function(b) False, AddressOf PerformButtonClick)
        End Sub

        ''' <summary>Raises ButtonPressed and ButtonClick for one of the editor's buttons.</summary>
        Public Sub PerformButtonClick(ByVal button As EditorButton)
            Dim e As New ButtonPressedEventArgs(button)
            RaiseEvent ButtonPressed(Me, e)
            RaiseEvent ButtonClick(Me, e)
            Properties.RaiseButtonClick(Me, e)
        End Sub

        ''' <summary>A plain button edit has no popup; the popup editors override this.</summary>
        Public Overridable Sub ClosePopup()
        End Sub
    End Class

    Public Class MemoEdit
        Inherits TextEdit

        Public Sub New()
            MyBase.New(New RepositoryItemMemoEdit())
            Multiline = True
            ScrollBars = ScrollBars.Vertical
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemMemoEdit
            Get
                Return CType(_properties, RepositoryItemMemoEdit)
            End Get
        End Property

        Protected Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            WordWrap = Properties.WordWrap
        End Sub
    End Class

    ''' <summary>
    ''' HyperLinkEdit here is a LinkLabel with no EditValueChanging event, and it raises
    ''' EditValueChanged on every assignment. In DevExpress it is a BaseEdit descendant that also
    ''' has EditValueChanging.
    ''' </summary>
    Public Class HyperLinkEdit
        Inherits LinkLabel
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ResumeLayout(True)
        End Sub


        Private _editValue As Object
        Public Event EditValueChanged As EventHandler
        Public ReadOnly Property Properties As New RepositoryItemHyperLinkEdit()

        Public Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(value As Object)
                _editValue = value
                Text = Properties.GetDisplayText(value)
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Sub OnLinkClicked(e As LinkLabelLinkClickedEventArgs)
            Properties.RaiseClick(Me)
            MyBase.OnLinkClicked(e)
        End Sub
    End Class

    ''' <summary>
    ''' SpinEdit here is a NumericUpDown. It has no EditValueChanging event and no ErrorText, both
    ''' of which the DevExpress SpinEdit has through BaseEdit.
    ''' </summary>
    Public Class SpinEdit
        Inherits NumericUpDown

        Private _superTip As SuperToolTip
        Public Event EditValueChanged As EventHandler

        Public Sub New()
            AddHandler Properties.Changed, Sub(s, e) ApplyProperties()
            ApplyProperties()
        End Sub

        Public ReadOnly Property Properties As New RepositoryItemSpinEdit()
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
                Return Value
            End Get
            Set(value As Object)
                Dim d As Decimal = If(value Is Nothing OrElse IsDBNull(value), 0D, Convert.ToDecimal(value))
                Me.Value = Math.Min(Maximum, Math.Max(Minimum, d))
            End Set
        End Property

        Protected Overrides Sub OnValueChanged(e As EventArgs)
            MyBase.OnValueChanged(e)
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub ApplyProperties()
            ' MinValue and MaxValue both 0 mean no limit.
            Dim unlimited = Properties.MinValue = 0D AndAlso Properties.MaxValue = 0D
            Minimum = If(unlimited, Decimal.MinValue, Properties.MinValue)
            Maximum = If(unlimited, Decimal.MaxValue, Properties.MaxValue)
            Dim places = 0
            If Properties.IsFloatValue Then
                places = 2
                Dim m = System.Text.RegularExpressions.Regex.Match(Properties.Mask.EditMask, "^[nNfFcC](\d+)$")
                If m.Success Then places = CInt(m.Groups(1).Value)
            End If
            DecimalPlaces = places
            Increment = Properties.Increment
            [ReadOnly] = Properties.ReadOnly
        End Sub
    End Class

    ''' <summary>A drop-down list bound to Properties.DataSource; EditValue is the ValueMember of the
    ''' chosen row.</summary>
    Public Class LookUpEdit
        Inherits ComboBox
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ResumeLayout(True)
        End Sub


        Private _editValue As Object
        Private _superTip As SuperToolTip
        Private _binding As Boolean
        Private _errorText As String = ""
        Private _boundList As IBindingList

        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As ChangingEventHandler
        Public Event ButtonClick As ButtonPressedEventHandler
        Public Event ButtonPressed As ButtonPressedEventHandler
        Public Event ClosedPopup As EventHandler

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            ' Its own binding context, so choosing a row here does not move other controls bound
            ' to the same list.
            BindingContext = New BindingContext()
            AddHandler Properties.Changed, Sub(s, e) ApplyProperties()
        End Sub

        Public ReadOnly Property Properties As New RepositoryItemLookUpEdit()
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

        Public Property ErrorText As String
            Get
                Return _errorText
            End Get
            Set(value As String)
                _errorText = If(value, "")
                EditorSupport.SetErrorText(Me, _errorText)
            End Set
        End Property

        <Bindable(True)>
        Public Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(value As Object)
                If ChangeEditValue(value) Then ShowValue()
            End Set
        End Property

        Private Function ChangeEditValue(ByVal value As Object) As Boolean
            If Object.Equals(value, _editValue) Then Return False
            Dim e As New ChangingEventArgs(_editValue, value)
            RaiseEvent EditValueChanging(Me, e)
            If e.Cancel Then Return False
            _editValue = e.NewValue
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            Return True
        End Function

        ''' <summary>Selects the row whose value is EditValue (none when no row has it).</summary>
        Private Sub ShowValue()
            _binding = True
            Try
                If DataSource Is Nothing Then Return
                If _editValue Is Nothing OrElse IsDBNull(_editValue) Then
                    SelectedIndex = -1
                ElseIf ValueMember <> "" Then
                    SelectedValue = _editValue
                    If SelectedValue Is Nothing OrElse Not Object.Equals(SelectedValue, _editValue) Then
                        Dim found = -1
                        For i = 0 To Items.Count - 1
                            If Object.Equals(FilterItemOnProperty(Items(i), ValueMember), _editValue) OrElse
                               String.Equals(Convert.ToString(FilterItemOnProperty(Items(i), ValueMember)), Convert.ToString(_editValue)) Then
                                found = i
                                Exit For
                            End If
                        Next
                        SelectedIndex = found
                    End If
                Else
                    SelectedItem = _editValue
                End If
            Catch ex As ArgumentException
                SelectedIndex = -1
            Finally
                _binding = False
            End Try
        End Sub

        ''' <summary>A choice the user makes becomes the EditValue (unless EditValueChanging cancels it).</summary>
        Protected Overrides Sub OnSelectionChangeCommitted(e As EventArgs)
            MyBase.OnSelectionChangeCommitted(e)
            If _binding OrElse SelectedIndex < 0 Then Return
            Dim v = If(ValueMember <> "", FilterItemOnProperty(SelectedItem, ValueMember), SelectedItem)
            If Not ChangeEditValue(v) Then ShowValue()
        End Sub

        ' Binding the list selects its first row; the shown row must stay the EditValue's.
        Protected Overrides Sub OnBindingContextChanged(e As EventArgs)
            MyBase.OnBindingContextChanged(e)
            ShowValue()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            ShowValue()
        End Sub

        Protected Overrides Sub OnDropDownClosed(e As EventArgs)
            MyBase.OnDropDownClosed(e)
            RaiseEvent ClosedPopup(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            ' Delete clears the value, as the suite's lookup does.
            If e.KeyCode = Keys.Delete AndAlso Not Properties.ReadOnly Then EditValue = Nothing
            MyBase.OnKeyDown(e)
        End Sub

        Public Sub ClosePopup()
            DroppedDown = False
        End Sub

        Public Sub ShowPopup()
            DroppedDown = True
        End Sub

        ''' <summary>Raises ButtonPressed and ButtonClick for one of the editor's buttons.</summary>
        Public Sub PerformButtonClick(ByVal button As EditorButton)
            Dim e As New ButtonPressedEventArgs(button)
            RaiseEvent ButtonPressed(Me, e)
            RaiseEvent ButtonClick(Me, e)
            Properties.RaiseButtonClick(Me, e)
        End Sub

        Private Sub ApplyProperties()
            _binding = True
            Try
                If Not Object.ReferenceEquals(DataSource, Properties.DataSource) OrElse
                   DisplayMember <> Properties.DisplayMember OrElse ValueMember <> Properties.ValueMember Then
                    DataSource = Nothing
                    DisplayMember = Properties.DisplayMember
                    ValueMember = Properties.ValueMember
                    If Properties.DataSource IsNot Nothing Then DataSource = Properties.DataSource
                    If _boundList IsNot Nothing Then RemoveHandler _boundList.ListChanged, AddressOf OnListChanged
                    _boundList = TryCast(DevExpress.Utils.DataSourceHelper.GetList(Properties.DataSource, ""), IBindingList)
                    If _boundList IsNot Nothing Then AddHandler _boundList.ListChanged, AddressOf OnListChanged
                End If
            Finally
                _binding = False
            End Try
            ShowValue()
            Enabled = Enabled
            EditorSupport.SyncButtons(Me, Properties.Buttons,
                                      Function(b) b.Kind = ButtonPredefines.Combo OrElse b.Kind = ButtonPredefines.DropDown,
                                      AddressOf PerformButtonClick)
            If Properties.BestFitMode = BestFitMode.BestFitResizePopup Then DropDownWidth = Math.Max(Width, BestItemWidth())
            Properties.Appearance.ApplyTo(Me)
        End Sub

        ' When the list changes the combo box rebuilds its items and drops the selection: show the
        ' EditValue's row again once it has done so.
        Private Sub OnListChanged(sender As Object, e As ListChangedEventArgs)
            If IsHandleCreated Then
                BeginInvoke(New MethodInvoker(AddressOf ShowValue))
            Else
                ShowValue()
            End If
        End Sub

        Private Function BestItemWidth() As Integer
            Dim w = 0
            For Each item In Items
                w = Math.Max(w, TextRenderer.MeasureText(GetItemText(item), Font).Width + 20)
            Next
            Return w
        End Function
    End Class
End Namespace
