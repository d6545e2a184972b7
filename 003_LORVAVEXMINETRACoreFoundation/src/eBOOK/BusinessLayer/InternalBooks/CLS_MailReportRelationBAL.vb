Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports System.ComponentModel
Imports LORVAVEX.EVRERA.GLOBAL

Namespace eBook.BusinessLayer.InternalBooks
    ''' <summary>
    ''' Configuration book for the header and footer of mailed reports. It has no data-layer object.
    ''' It holds only a connection string and the field structure, and both BookName and
    ''' BookDescription return "MailReportRelationBAL".
    ''' </summary>
    Public Class CLS_MailReportRelationBAL
        Inherits LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.CLS_InternalBook
        Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook

        ''' <summary>
        ''' Same text as the literal that BookName returns, but BookName does not read this
        ''' constant, so a rename must change both places.
        ''' </summary>
        Public Const m_BookName As String = "MailReportRelationBAL"

        ''' <summary>
        ''' Holds the same True that FixedHeaderTable returns; the property returns its own literal
        ''' rather than this constant.
        ''' </summary>
        Public Const m_FixedTableName As Boolean = True

#Region " Constructors "
        ''' <summary>
        ''' The system connection string from CONFIG is copied only when CONFIG is set and the
        ''' string is not empty. Otherwise m_sConnectionString stays Nothing until the property
        ''' setter is used.
        ''' </summary>
        Public Sub New()
            ' CONFIG is tested first so that SystemConnectionString is never read through a
            ' Nothing reference.
            If Not CONFIG Is Nothing Then

                If Not String.IsNullOrEmpty(CONFIG.SystemConnectionString) Then
                    Me.m_sConnectionString = CONFIG.SystemConnectionString
                End If

            End If
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' Browsable(False) hides BookName from designer property grids, while Category and
        ''' Description only label it for tools that still list it.
        ''' </summary>
        <Category("Configuration")> _
        <Bindable(False)> _
        <DesignOnly(False)> _
        <[ReadOnly](False)> _
        <Browsable(False)> _
        <Description("Indicates the name of the book.")> _
        Public ReadOnly Property BookName As String Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.BookName
            Get
                Return "MailReportRelationBAL"
            End Get
        End Property

        ''' <summary>
        ''' The description repeats the book name because no separate descriptive text is defined
        ''' for this book.
        ''' </summary>
        Public ReadOnly Property BookDescription As String Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.BookDescription
            Get
                Return "MailReportRelationBAL"
            End Get
        End Property

        Private m_sConnectionString As String
        ''' <summary>
        ''' The setter stores any value, including Nothing or an empty string, and replaces whatever
        ''' the constructor copied from CONFIG.
        ''' </summary>
        Public Property ConnectionString As String Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.ConnectionString
            Get
                Return Me.m_sConnectionString
            End Get
            Set(value As String)
                Me.m_sConnectionString = value
            End Set
        End Property

        Public ReadOnly Property Version As String Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.Version
            Get
                ' A fixed string that stays the same whatever connection string or configuration
                ' is in use.
                Return "1.0.0"
            End Get
        End Property

        Public ReadOnly Property FixedHeaderTable As Boolean Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.FixedHeaderTable
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Always returns exactly two mandatory external-table fields, Header first and then
        ''' Footer, each 200 wide. A failure is written to the console and rethrown.
        ''' </summary>
        Public Function GetTemplateFieldStruct() As CLS_Template_Field_Collection Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.GetTemplateFieldStruct
            ' Stays Nothing unless both fields are added; a failure rethrows, so a normal return
            ' always carries the two-field collection.
            Dim goStruct As CLS_Template_Field_Collection = Nothing

            Try
                Dim oStructColl As LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.CLS_Template_Field_Collection
                oStructColl = New LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.CLS_Template_Field_Collection

                ' Header and Footer share Coord_X 5 and differ only in Coord_Y, 5 against 10, so
                ' Footer sits directly below Header in the same column.
                Dim oStruct As New CLS_Template_Fields
                With oStruct
                    .Coord_X = 5
                    .Coord_Y = 5
                    .Description = "Header"
                    .FieldName = "Header"
                    .FieldType = ENUM_Template_Field_Type.ENUM_EXTERNAL_TABLES
                    .isMandatory = True
                    .Length = 50
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"c
                    .TabIndex = 0
                    .Width = 200
                    ' Add is called inside the With block after every property is set, so the item
                    ' goes into the collection fully configured; its position makes Header the
                    ' first entry.
                    oStructColl.Add(oStruct)
                End With

                ' A second New instance is used so that setting the Footer values does not touch
                ' the Header object already in the collection.
                Dim oStruct2nd As New CLS_Template_Fields
                With oStruct2nd
                    .Coord_X = 5
                    .Coord_Y = 10
                    .Description = "Footer"
                    .FieldName = "Footer"
                    .FieldType = ENUM_Template_Field_Type.ENUM_EXTERNAL_TABLES
                    .isMandatory = True
                    .Length = 50
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"c
                    .TabIndex = 0
                    .Width = 200
                    oStructColl.Add(oStruct2nd)
                End With

                ' Assigned only after both Add calls succeed, so a caller never receives a
                ' collection with only Header in it.
                goStruct = oStructColl
            Catch ex As Exception
                Console.WriteLine("BAL Error - JournalBookBAL the structute could not be build" & ex.Message)
                ' The exception is passed on after logging, so callers of GetTemplateFieldStruct
                ' must handle the failure themselves.
                Throw ex
            End Try
            Return goStruct
        End Function

#End Region

    End Class
End Namespace
