' Business-layer facade for books: it creates, saves, looks up and checks books and their tables,
' mostly by passing calls to data-layer objects that share this instance's connection string.
' Building a new book runs in a fixed order: the template is checked to get its id, the book is
' saved to get its own id, then the header and detail tables are built, and finally any matching
' default-book class verifies itself. VerifyBookStruct decides between updating an existing book
' and creating a new one. Most methods catch errors, write them to the console and rethrow a new
' exception that keeps only the original message.
Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports System.Reflection
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.GEAutonumeric
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.EVRERA.[GLOBAL]

Namespace eBOOK.BusinessLayer
Public Class CLS_Book
	''' <summary>
	''' Data-access object that most lookups and saves go through; it is created once in the
	''' constructor and kept in step with _ConnectionString by the property setter.
	''' </summary>
	Private _book_dal As eBOOK.DataLayer.CLS_Conf_Bloq
	Private _ConnectionString As String

    ''' <summary>
    ''' When the global CONFIG is Nothing, the connection string stays Nothing, and callers must
    ''' assign ConnectionString before any database call.
    ''' </summary>
    Public Sub New()
        If Not CONFIG Is Nothing Then _ConnectionString = CONFIG.SystemConnectionString
        _book_dal = New CLS_Conf_Bloq(_ConnectionString)
    End Sub

    ''' <summary>
    ''' The setter pushes the value into _book_dal, so an object initializer such as With
    ''' {.ConnectionString = x} points an instance at another database after the constructor has
    ''' run.
    ''' </summary>
    Public Property ConnectionString() As String
        Get
            Return _ConnectionString
        End Get
        Set(value As String)
            _ConnectionString = value
            If Not _book_dal Is Nothing Then
                _book_dal.ConnectionString = _ConnectionString
            End If
        End Set
    End Property

    Function GetBook(ByVal BookId As Integer) As CLS_BookInfo
		Return _book_dal.GetBook(BookId)
	End Function
	Function GetBook(ByVal BookName As String) As CLS_BookInfo
		Return _book_dal.GetBook(BookName)
	End Function

	''' <summary>
	''' Returns the book's id: an Id of 0 marks a new book, which is inserted, and the id Insert
	''' returns is written back into BookInfo; any other Id is updated in place.
	''' </summary>
	Function Save(ByVal BookInfo As CLS_BookInfo) As Integer
		Try
			If Not BookInfo Is Nothing Then
				If BookInfo.Id = 0 Then
					Dim lastId As Integer = 0
					lastId = _book_dal.Insert(BookInfo)

					BookInfo.Id = lastId
				Else
					_book_dal.Update(BookInfo)
				End If
				Return BookInfo.Id
			Else
				' Thrown inside the Try, so it is caught and wrapped again, and the caller sees
				' this text nested inside the Save() message.
				Throw New Exception("El valor del parámetro BookInfo es nulo.")
			End If
		Catch ex As Exception
			Dim exMessage As String = String.Format("No se puede ejecutar el método Save() debido al siguiente error: '{0}'.", ex.Message)
			Console.WriteLine(exMessage)
			Throw New Exception(exMessage)
		End Try
	End Function

	Function DeleteLogic(ByVal BookId As Integer) As Integer
		Return _book_dal.DeleteLogic(BookId)
	End Function

    ''' <summary>
    ''' Returns only the file-name part of the first attachment filed under section "HEADER" for
    ''' this book, for example "C:\docs\a.pdf" gives "a.pdf", or an empty string when there is none.
    ''' </summary>
    Function GetRelatedFileName(ByVal BookId As Integer) As String
        Try
            Dim _fattach As New eBOOK.DataLayer.CLS_FileAttach()
            ' The attachment data object is built separately, so it needs this instance's
            ' connection string copied in.
            _fattach.ConnectionString = ConnectionString
            Dim searchObj As New eBook.EntityObjects.CLS_FileAttachInfo()
            searchObj.ProgramSec = "HEADER"
            searchObj.IdSec = BookId
            Dim retList As List(Of CLS_FileAttachInfo) = _fattach.SimpleHelpFindBy(searchObj)
            If Not retList Is Nothing Then
                If retList.Count > 0 Then
                    Dim fileName As String = System.IO.Path.GetFileName(retList(0).FileName)
                    Return fileName
                End If
            End If
            Return String.Empty
        Catch ex As Exception
            Dim exMessage As String = String.Format("No se puede ejecutar el método GetRelatedFileName(); el error fué: {0}", ex.Message)
            Console.WriteLine(exMessage)
            Throw New Exception(exMessage)
        End Try
    End Function

    ''' <summary>
    ''' Each later flag overwrites the earlier ones, so the precedence is module, monthly, virtual,
    ''' workspace, internal, Excel, then the service default; a book flagged both Excel and virtual
    ''' reports "LIBRO VIRTUAL".
    ''' </summary>
    Function GetBookType(ByVal BookInfo As CLS_BookInfo) As String
		Try
			Dim _bookType As String = "LIBRO DE SERVICIO"

			With BookInfo
				If .IsExcelBook Then
					_bookType = "LIBRO DE EXCELL"
				End If
				If .IsInternalBook Then
					_bookType = "LIBRO DE SERVICIO INTERNO DE TI"
				End If
				If .IsWorkSpace Then
					_bookType = "LIBRO DE ESPACIO DE TRABAJO"
				End If

				If .IsVirtualBook Then
					_bookType = "LIBRO VIRTUAL"
				End If
				If .isMonthlyBook Then
					_bookType = "LIBRO MENSUAL"
				End If

				If .IsForModule Then
					_bookType = "LIBRO PARA " & .ModuleName
				End If
			End With

			Return _bookType
		Catch ex As Exception
			' Errors, such as a Nothing BookInfo, are only logged here, and the method returns an
			' empty string instead of throwing.
			Console.WriteLine("El método CLS_Book.GetBookType() arrojó un error: " & ex.TargetSite.Name & "; excepción: " & ex.Message)
			Return String.Empty
		End Try
	End Function

	''' <summary>
	''' Needs a saved book (Id &gt; 0) and returns the result of creating the detail table; the
	''' detail table is attempted only when creating the header table did not return a negative
	''' value.
	''' </summary>
	Function CreateNormalBookTables(ByVal BookInfo As CLS_BookInfo) As Integer
		Try
			If Not BookInfo Is Nothing Then
				With BookInfo
					If .Id > 0 Then
						' An empty table name falls back to a name built from the id, so a book
						' with Id 7 gets "LI_HDRE7" here and "LI_DETE7" for the detail table.
						Dim headerTableName As String = IIf((Not String.IsNullOrEmpty(.HeaderTableName)), .HeaderTableName, String.Format("LI_HDRE{0}", .Id))
						Dim detailTableName As String = IIf((Not String.IsNullOrEmpty(.DetailTableName)), .DetailTableName, String.Format("LI_DETE{0}", .Id))

						Dim _maesdal = New eBOOK.DataLayer.CLS_MAESTRA() With {.ConnectionString = _ConnectionString}
                        Dim hReturn As Integer

                        ' Both tables are built from the book's TemplateId, so TemplateId must
                        ' already be set, as CreateBook does before saving.
                        hReturn = _maesdal.CreateTabEnc(headerTableName, .TemplateId)
                        If hReturn < 0 Then
                            Throw New Exception("Error al crear la tabla de encabezados")
                        Else
                            Dim dReturn As Integer

                            dReturn = _maesdal.CreateTabDet(detailTableName, .TemplateId)
                            If dReturn < 0 Then
                                Throw New Exception("Error al crear la tabla de detalle")
                            Else
                                Return dReturn
                            End If
                        End If

                    Else
                        Throw New Exception("No está creado el rubro")
					End If
				End With
			Else
				Throw New Exception("No es un rubro válido")
			End If
		Catch ex As Exception
			Dim exMessage As String = String.Format("No se puede ejecutar el método CreateNormalBookTables() porque arrojó el error: '{0}'", ex.Message)
			Console.WriteLine(exMessage)
			Throw New Exception(exMessage)
		End Try
	End Function

	Function CreateBookTablesOnlyFixedFields(ByVal BookId As Integer) As Boolean
		Return (New eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = _ConnectionString}).CreateBookTablesOnlyFixedFields(BookId)
	End Function

	''' <summary>
	''' Calls a shared data-layer method directly, so no connection string from this instance is
	''' passed to it.
	''' </summary>
	Function GetLastAssignedDocumentNumber(ByVal BookId As Integer) As Integer
		Return eBOOK.DataLayer.CLS_Book.GetLastAssignedDocumentNumber(BookId)
	End Function

	Function GetLastAssignedDocumentNumber(ByVal BookName As String) As Integer
		Return eBOOK.DataLayer.CLS_Book.GetLastAssignedDocumentNumber(BookName)
	End Function

	''' <summary>
	''' A book counts as existing only when the looked-up id is greater than zero.
	''' </summary>
	Function ChkifBookExists(ByVal BookName As String) As Boolean
		Return _book_dal.GetBookId(BookName) > 0
	End Function

	''' <summary>
	''' Searches by id through the simple-help finder and takes the name of the first result only
	''' when that result has a positive Id; otherwise it returns an empty string.
	''' </summary>
	Function GetBookName(ByVal BookId As Integer) As String
		Dim bookName As String = String.Empty
		Try

			Dim bookInfoParam As New CLS_BookInfo()
			bookInfoParam.Id = BookId
			Dim retList As List(Of CLS_BookInfo) = _book_dal.SimpleHelp_FindBy(bookInfoParam)

			If Not retList Is Nothing Then
				If retList.Count > 0 AndAlso retList.Item(0).Id > 0 Then
					bookName = retList.Item(0).Name
				End If
			End If

		Catch ex As Exception

			Dim exMessage As String = String.Format("No se puede ejecutar el método CLS_BookStructure.GetBookName() porque arrojó el error: '{0}'", ex.Message)
			Console.WriteLine(exMessage)
			Throw New Exception(exMessage)
		End Try

		Return bookName
	End Function

	''' <summary>
	''' Only the exact, case-sensitive value "ENCABEZADO" builds a collection, which holds the nine
	''' fixed header fields, all with section type 'E'; any other value returns Nothing.
	''' </summary>
	Function GetFixedFields(ByVal Tiposec As String) As CLS_Template_Field_Collection
        Dim fieldCollect As CLS_Template_Field_Collection = Nothing
		Try
			If Tiposec = "ENCABEZADO" Then
				fieldCollect = New CLS_Template_Field_Collection()
				Dim _field As New eBook.BusinessLayer.CLS_Template_Fields

				'//Agregar los campos de encabezados fijos
				_field.Description = "Indica fecha y hora de registro"
				_field.FieldName = "Fecha"
				_field.FieldType = "SmallDateTime"
				_field.SectionType = "E"c
				fieldCollect.Add(_field)

				' A new instance for each field keeps the collection from holding the same object
				' several times with only the last values.
				_field = New eBook.BusinessLayer.CLS_Template_Fields
				_field.Description = "Indica el ID de la plantilla"
				_field.FieldName = "TemplateId"
				_field.FieldType = "SmallInt"
				_field.SectionType = "E"c
				fieldCollect.Add(_field)

				_field = New eBook.BusinessLayer.CLS_Template_Fields
				_field.Description = "Indica el ID del rubro"
				_field.FieldName = "BookId"
				_field.FieldType = "SmallInt"
				_field.SectionType = "E"c
				fieldCollect.Add(_field)

				_field = New eBook.BusinessLayer.CLS_Template_Fields()
				_field.Description = "Indica el ID de la sucursal"
				_field.FieldName = "Autonumber_Sucursal"
				_field.FieldType = "TinyInt"
				_field.SectionType = "E"c
				fieldCollect.Add(_field)

				_field = New eBook.BusinessLayer.CLS_Template_Fields()
				_field.Description = "Indica el ID del departamento"
				_field.FieldName = "Autonumber_Depto"
				_field.FieldType = "TinyInt"
				_field.SectionType = "E"c
				fieldCollect.Add(_field)

				_field = New eBook.BusinessLayer.CLS_Template_Fields()
				_field.Description = "Indica el número del documento asignada."
				_field.FieldName = "Autonumber_NumDoc"
				_field.FieldType = "Int"
				_field.SectionType = "E"c
				fieldCollect.Add(_field)

				_field = New eBook.BusinessLayer.CLS_Template_Fields()
				_field.Description = "Lleva el año en números e indica al libro que documento pertenece"
				_field.FieldName = "InsertFecha_Year"
				_field.FieldType = "SmallInt"
				_field.SectionType = "E"c
				fieldCollect.Add(_field)

				_field = New eBook.BusinessLayer.CLS_Template_Fields()
				_field.Description = "Lleva el mes en números e indica al libro en que mes."
				_field.FieldName = "InsertFecha_Month"
				_field.FieldType = "TinyInt"
				_field.SectionType = "E"c
				fieldCollect.Add(_field)

				_field = New eBook.BusinessLayer.CLS_Template_Fields()
				_field.Description = "Lleva el status del libro"
				_field.FieldName = "Status"
				_field.FieldType = "TinyInt"
				_field.SectionType = "E"c
				fieldCollect.Add(_field)
			End If
		Catch ex As Exception
			Dim exmessage As String = String.Format("El método CLS_Book.GetFixedFields() arrojó el error: {0}", ex.Message)
			Console.WriteLine(exmessage)
			Throw New Exception(exmessage)
		End Try
		Return fieldCollect

	End Function

	Function SimpleHelp_FindBy(ByVal Book As CLS_BookInfo) As List(Of CLS_BookInfo)
		Return _book_dal.SimpleHelp_FindBy(Book)
	End Function

	Function FindBy(ByVal Book As CLS_BookInfo) As List(Of CLS_BookInfo)
		Return _book_dal.FindBy(Book)
	End Function

	Function GetBookId(ByVal TableName As String) As Integer
        Return (New eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = _ConnectionString}).GetBookIdbyTableName(TableName)
	End Function

	Function GetId(ByVal BookName As String) As Integer
		Return _book_dal.GetBookId(BookName)
	End Function

	Function GetBookSimpleReport() As System.Data.DataTable
		Return _book_dal.GetBookSimpleReport()
	End Function


	''' <summary>
	''' Passes an empty string to the data layer's string overload, which is the same call the next
	''' overload makes with a caller-given value.
	''' </summary>
	Function GetSimpleHelpTable() As DataTable
        Return _book_dal.GetSimpleHelpTable(String.Empty)
    End Function

    Function GetSimpleHelpTable(ByVal ConnectionString As String) As DataTable
        Return _book_dal.GetSimpleHelpTable(ConnectionString)
    End Function

    Function GetSimpleHelpTable(ByVal TemplateId As Integer) As DataTable
		Return _book_dal.GetSimpleHelpTable(TemplateId)
	End Function

	''' <summary>
	''' Returns 0 with BookCreated False when the book, its name, the template or its fields are
	''' missing. Otherwise it returns the existing book's id or the new id from CreateBook. A
	''' Nothing Book.Name makes Trim throw, and that error is wrapped below.
	''' </summary>
	Function VerifyBookStruct(ByVal Book As CLS_BookInfo, ByVal Template As CLS_Template, ByRef BookCreated As Boolean) As Integer
		Try
			Dim bookInfo As CLS_BookInfo

			BookCreated = False
			Dim returnVal As Integer = 0

			If Not Book Is Nothing AndAlso Book.Name.Trim <> String.Empty Then
				If Not Template Is Nothing Then
					If Not Template.Fields Is Nothing AndAlso Template.Fields.Count > 0 Then

						Dim bookId = _book_dal.GetBookId(Book.Name)
						If bookId > 0 Then
							BookCreated = False
							' The stored book is reloaded, and only the module name and the
							' mandatory process and parameters are taken from the caller's copy
							' before saving.
							bookInfo = _book_dal.GetBook(bookId)
							bookInfo.ModuleName = Book.ModuleName
							bookInfo.MandatoryProcess = Book.MandatoryProcess
							bookInfo.MandatoryParameters = Book.MandatoryParameters

							' Errors from this save are swallowed, so template verification and
							' returning bookId still happen. The fresh CLS_Book uses this
							' instance's ConnectionString.
							Try
								Dim _book As New CLS_Book With {.ConnectionString = _ConnectionString}
								_book.Save(bookInfo)
							Catch ex As Exception
							End Try
							' Only books already linked to a template have that template
							' re-verified; the True argument and the templateRunned output are
							' passed through unchanged.
							If (bookInfo.TemplateId > 0) Then
								Dim templateRunned As Boolean
								Template.VerifyTemplateStruct(_ConnectionString, templateRunned, True)
							End If

							returnVal = bookId
						Else
							BookCreated = True
							' A book missing from the database is built under the "SYSTEM"
							' structure owner, and BookCreated tells the caller that the tables
							' were just made.
							returnVal = CreateBook(New CLS_BookStructure("SYSTEM", Book, String.Empty, Template))
						End If
					End If
				End If
			End If

			Return returnVal
		Catch ex As Exception
			Dim exMessage As String = String.Format("No se puede ejecutar el método 'CLS_Book.VerifyBookStruct()' porque arrojó el error: '{0}'", ex.Message)
			Console.WriteLine(exMessage)
			Throw New Exception(exMessage)
		End Try
	End Function

	''' <summary>
	''' BookStruct must not be Nothing; reading its members comes before any Try here, so that error
	''' is not wrapped.
	''' </summary>
	Function VerifyBookStruct(ByVal BookStruct As CLS_BookStructure, Optional ByRef BookCreated As Boolean = False) As Integer
		Return VerifyBookStruct(BookStruct.Book, BookStruct.Template, BookCreated)
	End Function

	''' <summary>
	''' Order matters here: the template id must be known before Save so that the stored row carries
	''' it, and Save must assign the Id before CreateNormalBookTables, which rejects Id 0.
	''' </summary>
	Function CreateBook(ByVal BookStruct As CLS_BookStructure) As Integer
		Try
			Dim bookInfo As CLS_BookInfo

			If Not BookStruct Is Nothing Then
				If Not BookStruct.Book.Name Is Nothing AndAlso BookStruct.Book.Name.Trim <> String.Empty Then
					Dim _templateRunned As Boolean
					Dim _templateId As Integer = BookStruct.Template.VerifyTemplateStruct(_ConnectionString, _templateRunned)
					bookInfo = BookStruct.Book
					bookInfo.TemplateId = _templateId

					' The new id is held as text and converted back to Integer on return.
					Dim _id As String = Save(BookStruct.Book)
					CreateNormalBookTables(BookStruct.Book)

					' Runs last, so any default-book class matching this name sees the book and
					' its tables already in place.
					VerifyDefaultBookHelps(bookInfo.Name)

					Return _id
				Else
					Throw New Exception("El parámetro CLS_BookStructure.Book.Name() no puede estar vacío.")
				End If
			Else
				Throw New Exception("El parámetro 'BookStruct' no puede estar vacío.")
			End If
		Catch ex As Exception
			Dim exMessage As String = String.Format("No se puede ejecutar el método CLS_Book.CreateBook() porque arrojó el error: '{0}'", ex.Message)
			Console.WriteLine(exMessage)
			Throw New Exception(exMessage)
		End Try
	End Function

	'<IB>crea las tablas de cabezote y detalle con campos predeterminados.
	'este es el encargado de validar los plantillas asignadas para libros predeterminados , y ejecutar
	'la creación de las tablas de cabezote y detalle</IB>
	Sub VerifyDefaultBookHelps(ByVal BookName As String)
		Try

			' Scans the public types of this assembly and picks only classes whose direct base
			' type is CLS_BaseDefaultBook; classes that inherit from it further down are skipped.
			Dim types As Type() = Assembly.GetExecutingAssembly().GetExportedTypes()
			If Not types Is Nothing AndAlso types.Length > 0 Then
				For Each t As Type In types
					If GetType(eBook.BusinessLayer.DefaultBooks.CLS_BaseDefaultBook).Equals(t.BaseType) Then
						' Late-bound through Object, so Book.Name and VerifyBookStruct are
						' resolved at run time, and each matching class needs a public
						' parameterless constructor.
						Dim ob As Object = Assembly.GetExecutingAssembly().CreateInstance(t.FullName)
						' The comparison ignores case but trims only the argument, so a default
						' book whose name has extra spaces will not match.
						If ob.Book.Name.ToUpper() = BookName.Trim().ToUpper() Then
							ob.VerifyBookStruct()
						End If
					End If
				Next
			End If
		Catch ex As Exception
			Dim exMessage As String = String.Format("No se puede ejecutar CLS_Book.VerifyDefaultBookHelps() porque arrojó el error: '{0}'", ex.Message)
			Console.WriteLine(exMessage)
			Throw New Exception(exMessage)
		End Try
	End Sub

	''' <summary>
	''' Like GetLastAssignedDocumentNumber, this goes to a shared data-layer method without this
	''' instance's connection string.
	''' </summary>
	Function DocumentExistsInBook(ByVal BookId As Integer, ByVal DocumentId As Integer) As Boolean
		Return eBOOK.DataLayer.CLS_Book.DocumentExistsInBook(BookId, DocumentId)
	End Function

	Function GetNumDocFromFilter(ByVal BookId As Integer, ByVal FilterString As String) As Integer
		Return _book_dal.GetNumDocFromFilter(BookId, FilterString)
	End Function

	''' <summary>
	''' A non-zero projectId marks a book that is held in another project's database. On that path
	''' this method writes that project's system connection string to OriginalConnectionString,
	''' replaces the caller's BookInfo with the book loaded from there, and returns True. Otherwise
	''' both arguments are left as they were and it returns False.
	''' </summary>
	Function CheckAndGetExternalBookData(ByRef BookInfo As CLS_BookInfo, ByRef OriginalConnectionString As String) As Boolean
		Dim externalConf As Boolean = False
		Try
			If Not BookInfo Is Nothing AndAlso BookInfo.projectId <> 0 Then
				Dim _chk_project As New Chk_Net.BusinessLayer.CLS_Project()
				Dim projectInfo = Corp.BusinessLayer.CLS_Projects_BAL.GetProject(BookInfo.projectId)
				' The connection-strings object is late-bound, so SystemConnectionString is read
				' at run time and converted to text.
				Dim connectionStringsObject As Object = _chk_project.GetConnectionStringsObject(projectInfo)
				OriginalConnectionString = CStr(connectionStringsObject.SystemConnectionString)

				Dim _bookDal As New eBOOK.BusinessLayer.CLS_Book() With {.ConnectionString = OriginalConnectionString}
				' Everything up to the first dot is dropped, so "PRJ.VENTAS" is looked up as
				' "VENTAS"; a name with nothing after a dot fails on the index and surfaces as the
				' wrapped exception.
				Dim bookWithoutPrefix As String = BookInfo.Name.Split(".", 2, StringSplitOptions.RemoveEmptyEntries)(1)
				BookInfo = _bookDal.GetBook(bookWithoutPrefix)
				externalConf = True
			End If
			Return externalConf
		Catch ex As Exception
			Throw New Exception(String.Format("No se puede ejecutar el método CheckAndGetExternalBookData(), el mensaje de error fué: '{0}'", ex.Message))
		End Try
	End Function

	''' <summary>
	''' Same as the overload above, except that the project record is read through the given
	''' corporate connection string instead of the default one.
	''' </summary>
	Function CheckAndGetExternalBookData(ByRef BookInfo As CLS_BookInfo, ByRef OriginalConnectionString As String, ByVal MinetraCorpConection As String) As Boolean
		Dim externalConf As Boolean = False
		Try
			If Not BookInfo Is Nothing AndAlso BookInfo.projectId <> 0 Then
				Dim _chk_project As New Chk_Net.BusinessLayer.CLS_Project()
				Dim projectInfo = Corp.BusinessLayer.CLS_Projects_BAL.GetProject(BookInfo.projectId, MinetraCorpConection)
				Dim connectionStringsObject As Object = _chk_project.GetConnectionStringsObject(projectInfo)
				OriginalConnectionString = CStr(connectionStringsObject.SystemConnectionString)

				' A separate CLS_Book pointed at the other project's database does the lookup, so
				' this instance's own connection is left unchanged.
				Dim _bookDal As New eBOOK.BusinessLayer.CLS_Book() With {.ConnectionString = OriginalConnectionString}
                Dim bookWithoutPrefix As String = BookInfo.Name.Split(".", 2, StringSplitOptions.RemoveEmptyEntries)(1)
                BookInfo = _bookDal.GetBook(bookWithoutPrefix)
				externalConf = True
			End If
			Return externalConf
		Catch ex As Exception
			Throw New Exception(String.Format("No se puede ejecutar el método CheckAndGetExternalBookData(), el mensaje de error fué: '{0}'", ex.Message))
		End Try
	End Function

End Class

End Namespace
