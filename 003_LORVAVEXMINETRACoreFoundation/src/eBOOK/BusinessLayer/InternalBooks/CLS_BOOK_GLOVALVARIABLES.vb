' Manages the global variables attached to a book, as an internal book that reports a fixed name,
' description, version and header-table flag through IInternalBook. saveVariables replaces a
' book's stored variables: it deletes every row found for the book id, then inserts one row per
' non-null item. getGlobalVars reads those rows back into instances that carry only BookId and
' BookField. getTemplateFields loads a template's fields and returns them reordered by tab index,
' and GetTemplateFieldStruct builds a fixed two-field entry layout. The shared methods keep no
' state between calls and log their errors to the console.
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer


Namespace eBook.BusinessLayer.InternalBooks

Public Class CLS_BOOK_GLOVALVARIABLES
    Inherits CLS_InternalBook
    Implements IInternalBook

    Public Sub New()

    End Sub

#Region " Properties "
    ''' <summary>
    ''' BookId and BookField are the only values carried to and from the data layer; getGlobalVars
    ''' fills both, while saveVariables reads only BookField.
    ''' </summary>
    Public Property BookId As Integer
    Public Property BookField As String = String.Empty


#Region " Book Definition "

    Public ReadOnly Property BookName As String Implements IInternalBook.BookName
        Get
            Return "Internal Books - Global Variables"
        End Get
    End Property


    Public ReadOnly Property BookDescription As String Implements IInternalBook.BookDescription
        Get
            Return "Global Variables - Book Fields"
        End Get
    End Property


    Public ReadOnly Property Version As String Implements IInternalBook.Version
        Get
            Return "LORVAVEX MINETRA - eBOOK - BO 2.0"
        End Get
    End Property


    ''' <summary>
    ''' Constant behind FixedHeaderTable, so every instance reports True.
    ''' </summary>
    Public Const m_FixedTableName As Boolean = True

    Public ReadOnly Property FixedHeaderTable As Boolean Implements IInternalBook.FixedHeaderTable
        Get
            Return m_FixedTableName
        End Get
    End Property

#End Region

#End Region

#Region " Shared Methods "

    ''' <summary>
    ''' Replace-all save: the book's existing rows are deleted first, then each non-null item is
    ''' inserted, so the stored set ends up matching Variables. The return is the insert result of
    ''' the last inserted item, 0 when Variables is Nothing or empty, and -1 on any exception. With
    ''' a BookId of zero or less nothing is touched, and the function reaches its end without a
    ''' Return, which yields the Integer default 0.
    ''' </summary>
    Public Shared Function saveVariables(ByVal BookId As Integer, ByVal Variables As CLS_BOOK_GLOVALVARIABLES()) As Integer
        Try
            If BookId > 0 Then
                ' The filter object carries only BOOK_Id, so findBy matches all rows of this book.
                Dim dbvars() As DataLayer.CLS_BOOK_GLOBALVARS =
                    DataLayer.CLS_BOOK_GLOBALVARS.findBy(New DataLayer.CLS_BOOK_GLOBALVARS With {.BOOK_Id = BookId})
                If Not dbvars Is Nothing Then
                    If dbvars.Length > 0 Then
                        For i As Integer = 0 To dbvars.Length - 1
                            Dim dbv As DataLayer.CLS_BOOK_GLOBALVARS = dbvars(i)
                            If Not dbv Is Nothing Then
                                dbv.Delete()
                            End If
                        Next
                    End If
                End If
                Dim outValue As Integer
                If Not Variables Is Nothing Then
                    If Variables.Length > 0 Then
                        For Each v As CLS_BOOK_GLOVALVARIABLES In Variables
                            If Not v Is Nothing Then
                                ' The row takes its book id from the BookId parameter, not from
                                ' the item itself.
                                outValue = New DataLayer.CLS_BOOK_GLOBALVARS With {
                                    .BOOK_Id = BookId,
                                    .Book_Field = v.BookField
                                }.insert
                            End If
                        Next
                    End If
                End If

                Return outValue

            End If


        Catch ex As Exception
            ' An exception raised during the inserts leaves the earlier deletes in place; the
            ' caller only sees -1.
            Console.WriteLine("Erro no Método: " & ex.TargetSite.Name & " - " & ex.Message)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Returns the template's fields sorted ascending by TabIndex. It returns Nothing when the
    ''' lookup yields Nothing or an empty collection, or when it throws. For fields with tab indexes
    ''' 4, 0 and 8, the result order is 0, 4, 8.
    ''' </summary>
    Public Shared Function getTemplateFields(ByVal TemplateId As Integer) As BusinessLayer.CLS_Template_Field_Collection
        Try
            Dim fields As BusinessLayer.CLS_Template_Field_Collection = CLS_Template_Field_Collection.getTemplateFields_SimpleHelp(TemplateId, "C-181-03")
            If Not fields Is Nothing Then
                If fields.Count > 0 Then
                    Dim c As New CLS_Template_Field_Collection
                    ' The DataTable exists only for sorting: it holds a name and tab index per
                    ' field, and Select with sort "TABINDEX" returns the rows in order.
                    Dim dt As New DataTable("GLOBALVARIAVBLES")
                    dt.Columns.Add("FIELDNAME", GetType(String))
                    dt.Columns.Add("TABINDEX", GetType(Integer))
                    For Each f As CLS_Template_Fields In fields
                        Dim r As DataRow = dt.NewRow
                        r("FIELDNAME") = f.FieldName
                        r("TABINDEX") = f.TabIndex
                        dt.Rows.Add(r)
                    Next

                    Dim rs() As DataRow = dt.Select(String.Empty, "TABINDEX", DataViewRowState.CurrentRows)
                    If rs.Length > 0 Then
                        Dim f As CLS_Template_Fields
                        For Each r As DataRow In rs
                            ' Each sorted row is matched back to the first field with the same
                            ' trimmed, case-insensitive name and the same tab index. If two fields
                            ' share both values, each row maps to that first object, so it is
                            ' added twice.
                            For Each f In fields
                                If (r("FIELDNAME").ToString.Trim.ToUpper = f.FieldName.Trim.ToUpper) AndAlso
                                                (r("TABINDEX") = f.TabIndex) Then
                                    c.Add(f)
                                    Exit For
                                End If
                            Next
                        Next
                    End If

                    Return c
                End If
            End If
            Return Nothing
        Catch ex As Exception
            Console.WriteLine("Método: CLS_BOOK_GLOVALVARIABLES.deleteRecord" & ex.TargetSite.Name & " - " & ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the book's stored rows back into new instances. It returns Nothing for a BookId of
    ''' zero or less, for a Nothing or empty lookup, or after a logged exception, so it never
    ''' returns an empty array.
    ''' </summary>
    Public Shared Function getGlobalVars(ByVal BookId As Integer) As CLS_BOOK_GLOVALVARIABLES()
        Dim varlist() As CLS_BOOK_GLOVALVARIABLES = Nothing
        Try
            If BookId > 0 Then
                Dim dbvars() As DataLayer.CLS_BOOK_GLOBALVARS =
                    DataLayer.CLS_BOOK_GLOBALVARS.findBy(New DataLayer.CLS_BOOK_GLOBALVARS With {.BOOK_Id = BookId})
                If Not dbvars Is Nothing Then
                    Dim listobj As New List(Of CLS_BOOK_GLOVALVARIABLES)

                    If dbvars.Length > 0 Then
                        For Each g As DataLayer.CLS_BOOK_GLOBALVARS In dbvars
                            Dim v As New CLS_BOOK_GLOVALVARIABLES With {
                                .BookId = g.BOOK_Id,
                                .BookField = g.Book_Field
                            }

                            listobj.Add(v)
                        Next

                        varlist = listobj.ToArray
                    End If
                End If
            End If
        Catch ex As Exception
            Console.WriteLine("Erro no Método: " & ex.TargetSite.Name & " - " & ex.Message)
        End Try

        Return varlist
    End Function

#End Region

#Region " Overridden Methods "
    ''' <summary>
    ''' Retorna a estrutura de campos do template das variáveis globais
    ''' </summary>
    ''' <returns>Collection de ClS_Template_Fields</returns>
    Public Function GetTemplateFieldStruct() _
                            As BusinessLayer.CLS_Template_Field_Collection Implements IInternalBook.GetTemplateFieldStruct


        ' Two fixed fields are built: an identifier at (5,5) with tab index 0, and a 50-length
        ' memo value at (5,25) with tab index 4. Both are mandatory and read-only. Any exception
        ' is logged and rethrown.
        Dim outValue As CLS_Template_Field_Collection = Nothing

        Try
            Dim c As New CLS_Template_Field_Collection
            Dim f As New CLS_Template_Fields
            f.Coord_X = 5
            f.Coord_Y = 5
            f.Description = "Identificador Único"
            f.FieldName = "Variável Global"
            f.FieldType = "STRING"
            f.isMandatory = True
            f.Letter = "abc"
            f.Read_Only = True
            f.SectionType = "E"
            f.TabIndex = 0

            c.Add(f)

            f = New CLS_Template_Fields()
            f.Coord_X = 5
            f.Coord_Y = 25
            f.Description = "Informe a descrição do item"
            f.FieldName = "Valor"
            f.FieldType = "MEMO"
            f.isMandatory = True
            f.Length = 50
            f.Letter = String.Empty
            f.Read_Only = True
            f.SectionType = "E"
            f.TabIndex = 4

            c.Add(f)

            outValue = c
        Catch ex As Exception
            Console.WriteLine("Método: CLS_Template_Fields.GetEntryTemplate - " & ex.Message)
            Throw ex
        End Try

        Return outValue

    End Function

#End Region

End Class
End Namespace
