' Stand-in for DevExpress.Utils.ImageCollection (the DevExpress WinForms suite is not served here):
' a component holding a list of images, each with an optional key.
Imports System.ComponentModel
Imports System.Runtime.Serialization

Namespace DevExpress.Utils
    Public Class ImageCollection
        Inherits Component
        Implements System.ComponentModel.ISupportInitialize

        ' The images are usable as soon as they are set: nothing waits for the end of initialisation.
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub New()
            Images = New ImageCollectionImages(Me)
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property ImageSize As Size = New Size(16, 16)
        Public ReadOnly Property Images As ImageCollectionImages

        ''' <summary>The images as one streamable object (what the designer keeps in .resx).</summary>
        Public Property ImageStream As ImageCollectionStreamer
            Get
                Return New ImageCollectionStreamer(Images.ToList(), Images.Keys.ToList())
            End Get
            Set(value As ImageCollectionStreamer)
                Images.Clear()
                If value Is Nothing Then Return
                For i = 0 To value.Images.Count - 1
                    Images.Add(value.Images(i), If(i < value.Keys.Count, value.Keys(i), ""))
                Next
            End Set
        End Property

        Public Sub AddImage(ByVal image As Image)
            Images.Add(image, "")
        End Sub

        Public Sub AddImage(ByVal image As Image, ByVal key As String)
            Images.Add(image, key)
        End Sub

        ''' <summary>
        ''' The resources class that designer code passes as resourceType is ignored in this stub,
        ''' so the image is stored like any added image, with no link back to the resource it came
        ''' from.
        ''' </summary>
        Public Sub InsertImage(ByVal image As Image, ByVal key As String, ByVal resourceType As Type, ByVal index As Integer)
            Images.Insert(Math.Min(Math.Max(index, 0), Images.Count), image, key)
        End Sub

        ''' <summary>The same images as a WinForms ImageList (for controls that take one).</summary>
        Public Function ToImageList() As ImageList
            Dim list As New ImageList With {.ImageSize = ImageSize, .ColorDepth = ColorDepth.Depth32Bit}
            For i = 0 To Images.Count - 1
                If Images(i) IsNot Nothing Then list.Images.Add(Images.Keys(i), Images(i))
            Next
            Return list
        End Function
    End Class

    Public Class ImageCollectionImages
        Inherits System.Collections.ObjectModel.Collection(Of Image)

        Private ReadOnly _owner As ImageCollection
        Public ReadOnly Property Keys As New List(Of String)

        Friend Sub New(ByVal owner As ImageCollection)
            _owner = owner
        End Sub

        Public Overloads Sub Add(ByVal image As Image, ByVal key As String)
            Insert(Count, image, key)
        End Sub

        Public Overloads Sub Insert(ByVal index As Integer, ByVal image As Image, ByVal key As String)
            MyBase.Insert(index, image)
            Keys(index) = If(key, "")
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Image)
            MyBase.InsertItem(index, item)
            Keys.Insert(index, "")
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Keys.RemoveAt(index)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Keys.Clear()
        End Sub

        Public Sub SetKeyName(ByVal index As Integer, ByVal name As String)
            If index >= 0 AndAlso index < Count Then Keys(index) = name
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal key As String) As Image
            Get
                Dim i = Keys.IndexOf(key)
                Return If(i < 0, Nothing, Me(i))
            End Get
        End Property
    End Class

    ''' <summary>The images of an ImageCollection in serialisable form.</summary>
    <Serializable()>
    Public Class ImageCollectionStreamer
        Implements ISerializable

        Public ReadOnly Property Images As List(Of Image)
        Public ReadOnly Property Keys As List(Of String)

        Public Sub New(ByVal images As List(Of Image), ByVal keys As List(Of String))
            Me.Images = images
            Me.Keys = keys
        End Sub

        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            Images = New List(Of Image)
            Keys = New List(Of String)
            Dim count = info.GetInt32("Count")
            For i = 0 To count - 1
                Images.Add(CType(info.GetValue("Image" & i, GetType(Image)), Image))
                Keys.Add(info.GetString("Key" & i))
            Next
        End Sub

        Public Sub GetObjectData(info As SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
            info.AddValue("Count", Images.Count)
            For i = 0 To Images.Count - 1
                info.AddValue("Image" & i, Images(i), GetType(Image))
                info.AddValue("Key" & i, If(i < Keys.Count, Keys(i), ""))
            Next
        End Sub
    End Class
End Namespace
