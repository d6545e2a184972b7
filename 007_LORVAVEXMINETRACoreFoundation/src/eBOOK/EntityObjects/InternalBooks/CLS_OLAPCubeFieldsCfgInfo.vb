' Describes how one field of an OLAP cube is shown: its source field name, caption, width, format
' settings and area, with OLAPCubeId holding the cube's integer id. Unlike the menu classes, the
' string fields start as String.Empty and Width starts at 112, so a fresh instance has usable
' defaults rather than Nothing.
Namespace eBook.EntityObjects.InternalBooks

    Public Class CLS_OLAPCubeFieldsCfgInfo

        ''' <summary>
        ''' The class is named FieldNames rather than FieldName because this class already has a
        ''' FieldName property, and VB does not allow a nested class and a property with the same
        ''' name in one class.
        ''' </summary>
        Public Class FieldNames
            Public Const Id As String = "num_doc"
            Public Const OLAPCubeId As String = "OLAPCubeId"
            Public Const FieldName As String = "fieldname"
            Public Const Caption As String = "caption"
            Public Const Width As String = "width"
            Public Const formatString As String = "formatString"
            Public Const formatType As String = "formatType"
            Public Const area As String = "area"
        End Class

        Public Property Id() As Integer
            Get
                Return m_Id
            End Get
            Set(value As Integer)
                m_Id = value
            End Set
        End Property
        Private m_Id As Integer

        Public Property OLAPCubeId() As Integer
            Get
                Return m_OLAPCubeId
            End Get
            Set(value As Integer)
                m_OLAPCubeId = value
            End Set
        End Property
        Private m_OLAPCubeId As Integer

        Public Property FieldName() As String
            Get
                Return m_FieldName
            End Get
            Set(value As String)
                m_FieldName = value
            End Set
        End Property
        Private m_FieldName As String = String.Empty

        Public Property Caption() As String
            Get
                Return m_Caption
            End Get
            Set(value As String)
                m_Caption = value
            End Set
        End Property
        Private m_Caption As String = String.Empty

        Public Property Width() As Integer
            Get
                Return m_Width
            End Get
            Set(value As Integer)
                m_Width = value
            End Set
        End Property
        ''' <summary>
        ''' A new instance reports a width of 112 until a caller sets another value; any integer,
        ''' including zero or a negative number, is accepted.
        ''' </summary>
        Private m_Width As Integer = 112

        Public Property formatString() As String
            Get
                Return m_formatString
            End Get
            Set(value As String)
                m_formatString = value
            End Set
        End Property
        Private m_formatString As String = String.Empty

        ''' <summary>
        ''' formatType and area are bare integers with no enum here and both default to 0, so their
        ''' valid values depend on the code that reads them.
        ''' </summary>
        Public Property formatType() As Integer
            Get
                Return m_formatType
            End Get
            Set(value As Integer)
                m_formatType = value
            End Set
        End Property
        Private m_formatType As Integer

        Public Property area() As Integer
            Get
                Return m_area
            End Get
            Set(value As Integer)
                m_area = value
            End Set
        End Property
        Private m_area As Integer

    End Class

End Namespace
