' Carries one file attached to a field of a book row: its name, size, bytes, content type and
' upload time, plus the book id, section type, row id, field name and user initials that locate
' it. Each public property reads and writes its own m_ field directly, with no checks or
' conversions.
Namespace eBook.EntityObjects
Public Class CLS_FileFieldAttachInfo

#Region "Private variables"
    ''' <summary>
    ''' These fields are Protected, so derived classes can read and change them without going
    ''' through the properties.
    ''' </summary>
    Protected m_Id As Integer
    Protected m_FileName As String = String.Empty
    ''' <summary>
    ''' FileSize is a Double here, while CLS_FileAttachInfo uses Integer, so copying a size between
    ''' the two classes needs a conversion.
    ''' </summary>
    Protected m_FileSize As Double
    Protected m_FileData As Byte()
    ''' <summary>
    ''' UploadDate has no initializer and keeps the Date type's default value until set, unlike
    ''' AttachDate in CLS_FileAttachInfo, which defaults to Today.
    ''' </summary>
    Protected m_UploadDate As Date
    Protected m_ContentType As String = String.Empty
    Protected m_BookId As Integer
    Protected m_SectionType As String = String.Empty
    Protected m_RowId As Integer
    Protected m_UserInitials As String = String.Empty
    Protected m_FieldName As String = String.Empty
#End Region

    Public Property Id As Integer
        Get
            Return m_Id
        End Get
        Set(value As Integer)
            m_Id = value
        End Set
    End Property

    Public Property FileName As String
        Get
            Return m_FileName
        End Get
        Set(value As String)
            m_FileName = value
        End Set
    End Property

    Public Property FileSize As Double
        Get
            Return m_FileSize
        End Get
        Set(value As Double)
            m_FileSize = value
        End Set
    End Property

    ''' <summary>
    ''' Arrays are reference types, so the getter returns the stored array itself, and changes made
    ''' through it also change this object's data.
    ''' </summary>
    Public Property FileData As Byte()
        Get
            Return m_FileData
        End Get
        Set(value As Byte())
            m_FileData = value
        End Set
    End Property

    Public Property UploadDate As Date
        Get
            Return m_UploadDate
        End Get
        Set(value As Date)
            m_UploadDate = value
        End Set
    End Property

    Public Property ContentType As String
        Get
            Return m_ContentType
        End Get
        Set(value As String)
            m_ContentType = value
        End Set
    End Property

    Public Property BookId As Integer
        Get
            Return m_BookId
        End Get
        Set(value As Integer)
            m_BookId = value
        End Set
    End Property

    Public Property SectionType As String
        Get
            Return m_SectionType
        End Get
        Set(value As String)
            m_SectionType = value
        End Set
    End Property

    Public Property RowId As Integer
        Get
            Return m_RowId
        End Get
        Set(value As Integer)
            m_RowId = value
        End Set
    End Property

    Public Property UserInitials As String
        Get
            Return m_UserInitials
        End Get
        Set(value As String)
            m_UserInitials = value
        End Set
    End Property

    Public Property FieldName As String
        Get
            Return m_FieldName
        End Get
        Set(value As String)
            m_FieldName = value
        End Set
    End Property

End Class
End Namespace
