' Holds the settings of one OLAP cube: its name, description, a report source id, a layout file
' name, and two flags that permit print preview and Excel export. Properties are plain
' pass-throughs to private fields, and the strings start as String.Empty.
Namespace eBook.EntityObjects.InternalBooks

    Public Class CLS_OLAPCubeInfo

        ''' <summary>
        ''' The constant values are lowercase except for the two Allow flags; LayoutFileName has no
        ''' constant, so it is not covered by these names.
        ''' </summary>
        Public Class FieldName
            Public Const Id As String = "num_doc"
            Public Const Name As String = "name"
            Public Const Description As String = "description"
            Public Const ReportSourceId As String = "reportsourceid"
            Public Const AllowPrintPreview As String = "AllowPrintPreview"
            Public Const AllowExportExcel As String = "AllowExportExcel"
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

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(value As String)
                m_Name = value
            End Set
        End Property
        Private m_Name As String = String.Empty

        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(value As String)
                m_Description = value
            End Set
        End Property
        Private m_Description As String = String.Empty

        Public Property ReportSourceId() As Integer
            Get
                Return m_ReportSourceId
            End Get
            Set(value As Integer)
                m_ReportSourceId = value
            End Set
        End Property
        Private m_ReportSourceId As Integer

        ''' <summary>
        ''' Starts as String.Empty, so callers can test for an empty name instead of Nothing to see
        ''' that no layout file was set.
        ''' </summary>
        Public Property LayoutFileName() As String
            Get
                Return m_LayoutFileName
            End Get
            Set(value As String)
                m_LayoutFileName = value
            End Set
        End Property
        Private m_LayoutFileName As String = String.Empty

        ''' <summary>
        ''' Both flags default to False, so a new cube permits neither print preview nor Excel
        ''' export until they are set.
        ''' </summary>
        Public Property AllowPrintPreview() As Boolean
            Get
                Return m_AllowPrintPreview
            End Get
            Set(value As Boolean)
                m_AllowPrintPreview = value
            End Set
        End Property
        Private m_AllowPrintPreview As Boolean

        Public Property AllowExportExcel() As Boolean
            Get
                Return m_AllowExportExcel
            End Get
            Set(value As Boolean)
                m_AllowExportExcel = value
            End Set
        End Property
        Private m_AllowExportExcel As Boolean

    End Class

End Namespace
