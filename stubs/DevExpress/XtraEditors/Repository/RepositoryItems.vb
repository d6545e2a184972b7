' Stand-in for DevExpress.XtraEditors.Repository (the DevExpress WinForms suite is not served here):
' the settings objects behind each editor (an editor's Properties), also used as grid column editors.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask

Namespace DevExpress.XtraEditors.Repository
    ''' <summary>Settings of one editor kind. Changed tells the owning editor to apply them.</summary>
    Public Class RepositoryItem
        Inherits Component
        Implements System.ComponentModel.ISupportInitialize

        Private _initializing As Integer

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing += 1
        End Sub

        ''' <summary>Tells the editor once all the designer's settings are in.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = Math.Max(0, _initializing - 1)
            If _initializing = 0 Then OnChanged()
        End Sub


        Private _readOnly As Boolean

        Public Event Changed As EventHandler
        Public Event Click As EventHandler

        Public Sub New()
            AddHandler Appearance.Changed, AddressOf RaiseChanged
        End Sub

        Public Property Name As String = ""
        Public Property AutoHeight As Boolean = True
        Public Property AllowFocused As Boolean = True
        Public ReadOnly Property Appearance As New AppearanceObject()
        Public Property Tag As Object

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                OnChanged()
            End Set
        End Property

        Protected Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Private Sub RaiseChanged(sender As Object, e As EventArgs)
            OnChanged()
        End Sub

        ''' <summary>Raises Click (an editor of this kind was clicked).</summary>
        Public Sub RaiseClick(ByVal sender As Object)
            RaiseEvent Click(sender, EventArgs.Empty)
        End Sub

        ''' <summary>The text shown for a value.</summary>
        Public Overridable Function GetDisplayText(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Return value.ToString()
        End Function
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private _maxLength As Integer
        Private _casing As CharacterCasing = CharacterCasing.Normal
        Private _passwordChar As Char = ChrW(0)
        Private _nullText As String = ""

        Public Sub New()
            AddHandler Mask.Changed, Sub(s, e) OnChanged()
        End Sub

        Public ReadOnly Property Mask As New MaskProperties()

        Public Property MaxLength As Integer
            Get
                Return _maxLength
            End Get
            Set(value As Integer)
                _maxLength = value
                OnChanged()
            End Set
        End Property

        Public Property CharacterCasing As CharacterCasing
            Get
                Return _casing
            End Get
            Set(value As CharacterCasing)
                _casing = value
                OnChanged()
            End Set
        End Property

        Public Property PasswordChar As Char
            Get
                Return _passwordChar
            End Get
            Set(value As Char)
                _passwordChar = value
                OnChanged()
            End Set
        End Property

        Public Property NullText As String
            Get
                Return _nullText
            End Get
            Set(value As String)
                _nullText = If(value, "")
                OnChanged()
            End Set
        End Property

        ''' <summary>An empty value shows NullText.</summary>
        Public Overrides Function GetDisplayText(ByVal value As Object) As String
            Return If(value Is Nothing OrElse IsDBNull(value), NullText, MyBase.GetDisplayText(value))
        End Function
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Public Event ButtonClick As ButtonPressedEventHandler

        Public Sub New()
            AddHandler Buttons.CollectionChanged, Sub(s, e) OnChanged()
        End Sub

        Public ReadOnly Property Buttons As New EditorButtonCollection()

        Public Sub RaiseButtonClick(ByVal sender As Object, ByVal e As ButtonPressedEventArgs)
            RaiseEvent ButtonClick(sender, e)
        End Sub
    End Class

    Public Class RepositoryItemMemoEdit
        Inherits RepositoryItemTextEdit

        Public Property WordWrap As Boolean = True
        Public Property AllowHtmlDraw As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class RepositoryItemHyperLinkEdit
        Inherits RepositoryItemButtonEdit
    End Class

    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemButtonEdit

        Private _dataSource As Object
        Private _displayMember As String = ""
        Private _valueMember As String = ""

        Public Property BestFitMode As BestFitMode = BestFitMode.None

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                OnChanged()
            End Set
        End Property

        Public Property DisplayMember As String
            Get
                Return _displayMember
            End Get
            Set(value As String)
                _displayMember = If(value, "")
                OnChanged()
            End Set
        End Property

        Public Property ValueMember As String
            Get
                Return _valueMember
            End Get
            Set(value As String)
                _valueMember = If(value, "")
                OnChanged()
            End Set
        End Property

        ''' <summary>The display text of the data-source row whose value member equals the value.</summary>
        Public Overrides Function GetDisplayText(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return NullText
            Dim list = DevExpress.Utils.DataSourceHelper.GetList(_dataSource, "")
            If TypeOf list Is IEnumerable AndAlso _valueMember <> "" Then
                For Each row In DirectCast(list, IEnumerable)
                    Dim props = TypeDescriptor.GetProperties(row)
                    Dim vp = props.Find(_valueMember, True)
                    If vp IsNot Nothing AndAlso Object.Equals(vp.GetValue(row), value) Then
                        Dim dp = props.Find(_displayMember, True)
                        Return If(dp Is Nothing, value.ToString(), CStr(If(dp.GetValue(row), "")))
                    End If
                Next
            End If
            Return value.ToString()
        End Function
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemButtonEdit

        Private _maxValue As Decimal
        Private _minValue As Decimal
        Private _isFloatValue As Boolean = True

        Public Property MaxValue As Decimal
            Get
                Return _maxValue
            End Get
            Set(value As Decimal)
                _maxValue = value
                OnChanged()
            End Set
        End Property

        Public Property MinValue As Decimal
            Get
                Return _minValue
            End Get
            Set(value As Decimal)
                _minValue = value
                OnChanged()
            End Set
        End Property

        Public Property IsFloatValue As Boolean
            Get
                Return _isFloatValue
            End Get
            Set(value As Boolean)
                _isFloatValue = value
                OnChanged()
            End Set
        End Property

        Public Property Increment As Decimal = 1D
    End Class

    Public Class RepositoryItemFontEdit
        Inherits RepositoryItemButtonEdit
    End Class

    Public Class CheckEditImageOptions
        Public Property ImageChecked As Image
        Public Property ImageGrayed As Image
        Public Property ImageUnchecked As Image
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem

        Private _caption As String = ""

        Public Property CheckStyle As CheckStyles = CheckStyles.Standard
        Public Property GlyphAlignment As HorzAlignment = HorzAlignment.Default
        Public Property PictureChecked As Image
        Public Property PictureGrayed As Image
        Public Property PictureUnchecked As Image
        Public ReadOnly Property ImageOptions As New CheckEditImageOptions()

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                OnChanged()
            End Set
        End Property

        Public Overrides Function GetDisplayText(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Return If(CBool(value), "✓", "")
        End Function
    End Class

    Public Class RepositoryItemRadioGroup
        Inherits RepositoryItem

        Public Sub New()
            AddHandler Items.CollectionChanged, Sub(s, e) OnChanged()
        End Sub

        Public ReadOnly Property Items As New RadioGroupItemCollection()
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem

        Private _sizeMode As PictureSizeMode = PictureSizeMode.Clip

        ''' <summary>
        ''' PictureStoreMode is only stored, and PictureEdit keeps EditValue as whatever was
        ''' assigned. DevExpress uses this mode to choose between holding an Image and a byte array.
        ''' </summary>
        Public Property PictureStoreMode As PictureStoreMode = PictureStoreMode.Default
        Public Property ShowMenu As Boolean = True

        Public Property SizeMode As PictureSizeMode
            Get
                Return _sizeMode
            End Get
            Set(value As PictureSizeMode)
                _sizeMode = value
                OnChanged()
            End Set
        End Property
    End Class

    Public Class RepositoryItemProgressBar
        Inherits RepositoryItem

        Private _maximum As Integer = 100
        Private _minimum As Integer

        Public Property ProgressViewStyle As ProgressViewStyle = ProgressViewStyle.Broken
        Public Property ShowTitle As Boolean

        Public Property Maximum As Integer
            Get
                Return _maximum
            End Get
            Set(value As Integer)
                _maximum = value
                OnChanged()
            End Set
        End Property

        Public Property Minimum As Integer
            Get
                Return _minimum
            End Get
            Set(value As Integer)
                _minimum = value
                OnChanged()
            End Set
        End Property
    End Class

    Public Class RepositoryItemImageComboBox
        Inherits RepositoryItemButtonEdit

        Public Property GlyphAlignment As HorzAlignment = HorzAlignment.Default
        Public ReadOnly Property Items As New ImageComboBoxItemCollection()
        Public Property LargeImages As Object
        Public Property SmallImages As Object

        Public Overrides Function GetDisplayText(ByVal value As Object) As String
            Dim item = Items.GetItem(value)
            Return If(item Is Nothing, MyBase.GetDisplayText(value), item.Description)
        End Function
    End Class

    Public Class RepositoryItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of RepositoryItem)

        Public Sub AddRange(ByVal items As RepositoryItem())
            For Each i In items
                Add(i)
            Next
        End Sub

        ''' <summary>Creates, adds and returns a repository item of the named editor kind
        ''' ("TextEdit", "CheckEdit", "SpinEdit", "LookUpEdit"...).</summary>
        Public Overloads Function Add(ByVal editorName As String) As RepositoryItem
            Dim t = GetType(RepositoryItem).Assembly.GetType("DevExpress.XtraEditors.Repository.RepositoryItem" & editorName, False, True)
            Dim item As RepositoryItem = If(t Is Nothing, New RepositoryItemTextEdit(), CType(Activator.CreateInstance(t), RepositoryItem))
            Add(item)
            Return item
        End Function
    End Class
End Namespace
