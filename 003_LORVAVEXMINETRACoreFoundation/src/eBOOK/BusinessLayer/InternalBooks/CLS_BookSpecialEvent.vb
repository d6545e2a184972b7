' Business wrapper for book special events. Reads and searches pass straight to the data layer
' class of the same name, while Save validates an entity and then inserts it when its Id is 0 or
' updates it otherwise. Validation and Save both log failures to the console and rethrow them as a
' new Exception carrying a prefixed message. Through IInternalBook the class reports a fixed name,
' description, version and header-table flag, and GetTemplateFieldStruct builds a six-field entry
' layout stacked vertically on the form.
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer

Namespace eBook.BusinessLayer.InternalBooks

Public Class CLS_BookSpecialEvent
    Inherits CLS_InternalBook
    Implements IInternalBook

#Region " Public Shared Methods "

    ''' <summary>
    ''' Passes through to the data layer with no checks of its own.
    ''' </summary>
    Public Shared Function GetEntityObject(Id As Integer) As eBook.EntityObjects.InternalBooks.BookSpecialEventInfo
        Return DataLayer.InternalBooks.CLS_BookSpecialEvent.GetEntityObject(Id)
    End Function

    ''' <summary>
    ''' Returns the data layer's Insert result when Id is 0, and its Update result otherwise. A
    ''' Nothing argument returns 0 without touching storage. Any failure, including a validation
    ''' failure, is rethrown as a plain Exception whose message is prefixed again. A bad BookId
    ''' therefore surfaces as "CLS_BookSpecialEvent.Save Exception: CLS_BookSpecialEvent.Save
    ''' Exception: Book Id Parameter Is Invalid".
    ''' </summary>
    Public Shared Function Save(SpecialEventInfo As eBook.EntityObjects.InternalBooks.BookSpecialEventInfo) As Integer
        Dim outValue As Integer

        Try
            If Not SpecialEventInfo Is Nothing Then
                Dim tmp = SpecialEventInfo
                ' validate reports problems by throwing rather than returning False, so a rejected
                ' entity ends up in the Catch below.
                If validate(SpecialEventInfo) Then
                    If tmp.Id = 0 Then
                        Dim vl = DataLayer.InternalBooks.CLS_BookSpecialEvent.Insert(SpecialEventInfo)
                        outValue = vl
                    Else
                        Dim vl = DataLayer.InternalBooks.CLS_BookSpecialEvent.Update(SpecialEventInfo)
                        outValue = vl
                    End If
                Else
                    tmp = Nothing
                End If
            End If
        Catch ex As exception
            Dim msg = String.Format("CLS_BookSpecialEvent.Save Exception: {0}", ex.Message)
            Console.WriteLine(msg)
            Throw New Exception(msg)
        End Try

        Return outValue
    End Function

    ''' <summary>
    ''' Rules: BookId must be above 0, EventTypeId may be 0 but not negative, and xBookDelegateName
    ''' must be non-empty. For example, BookId 5 with EventTypeId 0 and a delegate name passes. A
    ''' Nothing argument returns True.
    ''' </summary>
    Private Shared Function validate(SpecialEventInfo As eBook.EntityObjects.InternalBooks.BookSpecialEventInfo) As Boolean
        Dim outValue As Boolean

        Try
            If Not SpecialEventInfo Is Nothing Then
                Dim tmp = SpecialEventInfo
                If tmp.BookId <= 0 Then
                    Throw New Exception("Book Id Parameter Is Invalid")
                End If

                If tmp.EventTypeId < 0 Then
                    Throw New Exception("Event Type Parameter is invalid")
                End If

                If String.IsNullOrEmpty(tmp.xBookDelegateName) Then
                    Throw New Exception("Delegate Method on internal book is an invalid parameter")
                End If
                tmp = Nothing
            End If

            outValue = True
        Catch ex As exception
            Dim msg = String.Format("CLS_BookSpecialEvent.Save Exception: {0}", ex.Message)
            Console.WriteLine(msg)
            Throw New Exception(msg)
        End Try

        Return outValue
    End Function

    ''' <summary>
    ''' Pass-through search; the argument is handed unchanged to the data layer.
    ''' </summary>
    Public Shared Function FindBy(SpecialEventInfo As eBook.EntityObjects.InternalBooks.BookSpecialEventInfo) As System.Collections.Generic.List(Of eBook.EntityObjects.InternalBooks.BookSpecialEventInfo)
        Return DataLayer.InternalBooks.CLS_BookSpecialEvent.FindBy(SpecialEventInfo)
    End Function


#End Region

#Region " Interface Implementation "

#Region " Properties "
    ''' <summary>
    ''' Constant behind FixedHeaderTable, so every instance reports True.
    ''' </summary>
    Public Const m_FixedTableName As Boolean = True

    Public ReadOnly Property BookName As String Implements IInternalBook.BookName
        Get
            Return "[NSSOS][IB][GV] - Special Event"
        End Get
    End Property

    Public ReadOnly Property BookDescription As String Implements IInternalBook.BookDescription
        Get
            Return "Book Special Events"
        End Get
    End Property

    Public ReadOnly Property Version As String Implements IInternalBook.Version
        Get
            Return "BOC 3.0 [012018]"
        End Get
    End Property

    Public ReadOnly Property FixedHeaderTable As Boolean Implements IInternalBook.FixedHeaderTable
        Get
            Return m_FixedTableName
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Six fields are stacked at X 5, with Y stepping by 20 from 5 to 105, and tab indexes run 0,
    ''' 4, 8, 12, 13, 14. Only the first two set BaseField (1 and 2). Only BOOK_SPECIAL_EVENT_ID and
    ''' BOOK_SPECIAL_EVENT_TYPE_ID are mandatory.
    ''' </summary>
    Public Function GetTemplateFieldStruct() As BusinessLayer.CLS_Template_Field_Collection Implements IInternalBook.GetTemplateFieldStruct
        Dim outValue As CLS_TEMPLATE_FIELD_COLLECTION = Nothing

        Try
            Dim c As New CLS_Template_Field_Collection
            Dim f As New CLS_Template_Fields

            f.BaseField = 1
            f.Coord_X = 5
            f.Coord_Y = 5
            f.Description = "Book Special Event Id"
            f.FieldName = "BOOK_SPECIAL_EVENT_ID"
            f.FieldType = "STRING"
            f.isMandatory = True
            f.Length = 50
            f.Letter = "abc"
            f.Read_Only = False
            f.SectionType = "E"
            f.TabIndex = 0
            c.Add(f)

            Dim f1 As New CLS_Template_Fields
            f1.BaseField = 2
            f1.Coord_X = 5
            f1.Coord_Y = 25
            f1.Description = "Book Group Partition Fieldname"
            f1.FieldName = "BOOK_PARTITION_FIELDNAME"
            f1.FieldType = "STRING"
            f1.isMandatory = False
            f1.Length = 50
            f1.Letter = String.Empty
            f1.Read_Only = False
            f1.SectionType = "E"
            f1.TabIndex = 4
            c.Add(f1)

            Dim f2 As New CLS_Template_Fields()
            f2.Coord_X = 5
            f2.Coord_Y = 45
            f2.Description = "Book Special Event Id"
            f2.FieldName = "BOOK_SPECIAL_EVENT_TYPE_ID"
            f2.FieldType = "STRING"
            f2.isMandatory = True
            f2.Length = 50
            f2.Letter = "abc"
            f2.Read_Only = False
            f2.SectionType = "E"
            f2.TabIndex = 8
            c.Add(f2)

            Dim f3 As New CLS_Template_Fields()
            f3.Coord_X = 5
            f3.Coord_Y = 65
            f3.Description = "List Codes"
            f3.FieldName = "LIST_CODES"
            f3.FieldType = "MEMO"
            f3.isMandatory = False
            f3.Length = 100
            f3.Letter = String.Empty
            f3.Read_Only = False
            f3.SectionType = "E"
            f3.TabIndex = 12
            c.Add(f3)

            Dim f4 As New CLS_Template_Fields
            f4.Coord_X = 5
            f4.Coord_Y = 85
            f4.Description = "List Book Files"
            f4.FieldName = "LIST_OBJECTS"
            f4.FieldType = "MEMO"
            f4.isMandatory = False
            f4.Length = 400
            f4.Letter = String.Empty
            f4.Read_Only = False
            f4.SectionType = "E"
            f4.TabIndex = 13
            c.Add(f4)

            Dim f5 As New CLS_Template_Fields
            f5.Coord_X = 5
            f5.Coord_Y = 105
            f5.Description = "List of conditional fields to generate and invoke actions"
            f5.FieldName = "LIST_FIELDS"
            f5.FieldType = "MEMO"
            f5.isMandatory = False
            f5.Length = 400
            f5.Letter = String.Empty
            f5.Read_Only = False
            f5.SectionType = "E"
            f5.TabIndex = 14
            c.Add(f5)

            outValue = c

        Catch ex As Exception
            ' The message inserts the runtime type name, and the original exception is rethrown
            ' after logging.
            Dim msg = String.Format("Exception Method CLS_BookSpecialEvent.{0}: {1}", Me.GetType().Name, ex.Message)
            Console.WriteLine(msg)
            Throw ex
        End Try

        Return outValue
    End Function

#End Region


End Class

End Namespace
