' Business rules for button/process records: validation and saving, lookups, copying, icon
' storage, and the editor layout of this book. Save calls Validate first, then inserts when Id is
' 0 or updates otherwise. The retrieve methods pass through to the matching data-layer class. The
' icon methods store and read an image as a file attachment on this book. Both resolve the book's
' id from BookName through CLS_Book and use the same attachment letter and field name, so they
' must stay in step for a download to find an upload.
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.BookFoundation
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.PrintoutFoundation
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.BookFoundation
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.PrintoutFoundation

Namespace eBook.BusinessLayer.InternalBooks

    Public Class CLS_Button
        Inherits CLS_InternalBook
        Implements IInternalBook

        ''' <summary>
        ''' BookName returns this constant, and the icon methods look up the book record by it. It
        ''' therefore has to match the name under which the book is stored.
        ''' </summary>
        Public Const m_BookName As String = "iProcess"
        Public Const m_BookDescription As String = "Configuracion de Procesos"
        Public Const m_FixedTableName As Boolean = True

#Region "Properties"

        '' Access to Book constants
        ReadOnly Property BookName As String Implements IInternalBook.BookName
            Get
                Return CLS_Button.m_BookName
            End Get
        End Property

        '' Access to Book constants
        ReadOnly Property BookDescription As String Implements IInternalBook.BookDescription
            Get
                Return CLS_Button.m_BookDescription
            End Get
        End Property

#End Region


#Region "Create/Update/Delete"


        ''' <summary>
        ''' Instance overloads that delegate to the data layer. The second finds a record by program
        ''' name, section name and prompt, the same three values Validate requires.
        ''' </summary>
        Public Function GetEntityObject(Id As Int32) As EntityObjects.InternalBooks.CLS_ButtonInfo
            Return DataLayer.InternalBooks.CLS_Button.GetEntityObject(Id)
        End Function


        Public Function GetEntityObject(ProgramName As String, SectionName As String, Prompt As String) As EntityObjects.InternalBooks.CLS_ButtonInfo
            Return DataLayer.InternalBooks.CLS_Button.GetEntityObject(ProgramName, SectionName, Prompt)
        End Function


        ''' <summary>
        ''' A Nothing argument falls through to End Function and returns the Integer default 0.
        ''' Validate throws rather than returning False, so any failed check ends in the catch block
        ''' below.
        ''' </summary>
        Public Function Save(ProcessInfo As EntityObjects.InternalBooks.CLS_ButtonInfo) As Integer
            Try
                If (Not ProcessInfo Is Nothing) Then

                    With ProcessInfo

                        If (Validate(ProcessInfo)) Then

                            ' For a new record the id comes from Insert. For an existing one,
                            ' Update's result is ignored and the caller gets back the Id it passed
                            ' in.
                            If (.Id = 0) Then
                                Return DataLayer.InternalBooks.CLS_Button.Insert(ProcessInfo)
                            Else
                                DataLayer.InternalBooks.CLS_Button.Update(ProcessInfo)
                                Return ProcessInfo.Id
                            End If

                        End If
                    End With
                End If

            Catch ex As Exception
                ' Validation messages arrive here already wrapped once by Validate and are wrapped
                ' again. The text is logged to the console and thrown as a new exception, without
                ' the original as InnerException.
                Dim exMsg As String = String.Format(My.Resources.CLS_Button_Save__Ex_Message, ex.Message)
                Console.WriteLine(exMsg)
                Throw New Exception(exMsg)
            End Try
        End Function


        ''' <summary>
        ''' Creates a fresh data-layer instance per call, unlike the other methods, which use shared
        ''' data-layer members. The Boolean comes straight from its Delete.
        ''' </summary>
        Public Function Delete(Id As Integer) As Boolean
            Return New DataLayer.InternalBooks.CLS_Button().Delete(Id)
        End Function


        ''' <summary>
        ''' Carga un ícono (de tamaño menor / 32*32 pixeles)  en la base de datos
        ''' </summary>
        ''' <param name="ProcessId">Id del proceso</param>
        ''' <param name="IconPath">Ruta completa del archivo</param>
        ''' <param name="UserInitials">Iniciales del usuario</param>
        Public Function UploadIconImageFile(ProcessId As Integer, IconPath As String, UserInitials As String) As Boolean

            ' An upload needs both a positive ProcessId and an existing file at IconPath. If
            ' either fails, nothing is stored and the function returns the Boolean default False
            ' without raising an exception.
            If (ProcessId > 0) Then
                If (IO.File.Exists(IconPath)) Then
                    Dim bol = New CLS_Book()

                    ' The book id is resolved from BookName on every call. An id of 0 or less
                    ' means no book record was found, and the upload stops with an error naming
                    ' the book.
                    Dim bookId As Int32 = bol.GetId(BookName)

                    If (bookId <= 0) Then Throw New Exception(String.Format(My.Resources.Error_Book_Id_should_be_grater_than_0, BookName))

                    Dim faBal = New CLS_FileFieldAttachmentBAL

                    ' Stores the file as an attachment keyed by the book id, the icon letter
                    ' resource, ProcessId as the record and "ProgramSectionName" as the field,
                    ' recording UserInitials. DownloadIconImageFile reads back with the same key,
                    ' so the two calls must change together.
                    Return faBal.UploadFile(bookId, My.Resources.Button_Icon_Letter, ProcessId, "ProgramSectionName", UserInitials, IconPath)
                End If

            End If
        End Function

        ''' <summary>
        ''' Obtener el ícono del proceso almacenado en la base de datos
        ''' </summary>
        ''' <param name="ProcessId">Id del proceso al que pertenece el ícono</param>
        Public Function DownloadIconImageFile(ProcessId As Integer) As Byte()
            ' Unlike the upload, ProcessId is not checked here. A missing book record still raises
            ' the same error as the upload.
            Dim bol = New CLS_Book()

            Dim bookId As Int32 = bol.GetId(BookName)

            If (bookId <= 0) Then Throw New Exception(String.Format(My.Resources.Error_Book_Id_should_be_grater_than_0, BookName))

            Dim faBal = New CLS_FileFieldAttachmentBAL

            ' Reads with the same book id, letter, ProcessId and "ProgramSectionName" key that the
            ' upload writes. What comes back when nothing is stored is decided by
            ' CLS_FileFieldAttachmentBAL.
            Return faBal.GetFileData(bookId, My.Resources.Button_Icon_Letter, ProcessId, "ProgramSectionName")
        End Function

        ''' <summary>
        ''' ProgramName, ProgramSectionName and Prompt must each be neither Nothing nor empty. They
        ''' are checked in that order and the first failure throws. A Nothing argument is reported
        ''' valid. These three values are also the lookup keys of the second GetEntityObject
        ''' overload.
        ''' </summary>
        Private Function Validate(ProcessInfo As EntityObjects.InternalBooks.CLS_ButtonInfo) As Boolean
            Try

                If (Not ProcessInfo Is Nothing) Then
                    With ProcessInfo

                        If (String.IsNullOrEmpty(.ProgramName)) Then Throw New Exception(My.Resources.CLS_Button_validate_Validate_Archivo_de_Programa)
                        If (String.IsNullOrEmpty(.ProgramSectionName)) Then Throw New Exception(My.Resources.CLS_Button_Validate_Section)
                        If (String.IsNullOrEmpty(.Prompt)) Then Throw New Exception(My.Resources.CLS_Button_Validate_the_prompt_can_not_be_empty)

                    End With
                End If

                Return True

            Catch ex As Exception

                ' The inner message is formatted into the validation resource, logged and
                ' rethrown, and Save then wraps it a second time.
                Dim exMsg As String = String.Format(My.Resources.CLS_Button_validate__ex_message, ex.Message)
                Console.WriteLine(exMsg)
                Throw New Exception(exMsg)
            End Try
        End Function

#End Region

#Region "Retrieve"


        Public Function FindBy(ProcessInfo As EntityObjects.InternalBooks.CLS_ButtonInfo) As List(Of EntityObjects.InternalBooks.CLS_ButtonInfo)
            Return DataLayer.InternalBooks.CLS_Button.FindBy(ProcessInfo)
        End Function

        ''' <summary>
        ''' CopyPropertyValues builds the result through reflection. A Nothing argument skips that
        ''' call, and the function returns Nothing.
        ''' </summary>
        Public Function Copy(ProcessInfo As EntityObjects.InternalBooks.CLS_ButtonInfo) As EntityObjects.InternalBooks.CLS_ButtonInfo

            Try
                If (Not ProcessInfo Is Nothing) Then
                    Return LORVAVEX.EVRERA.BusinessLayer.CLS_Reflection.CopyPropertyValues(ProcessInfo)
                End If
            Catch ex As Exception
                Dim exMsg As String = String.Format(My.Resources.CLS_Button_Copy__error_copying_data___0__, ex.Message)
                Console.WriteLine(exMsg)
                Throw New Exception(exMsg)
            End Try
        End Function

        Public Shared Function GetId(Code As String) As Integer
            Return DataLayer.InternalBooks.CLS_Button.GetId(Code)
        End Function

        ''' <summary>
        ''' Existence means GetId returned a positive id. For example, GetId returning 0 for an
        ''' unknown code gives False.
        ''' </summary>
        Public Shared Function Exists(Code As String) As Boolean
            Return GetId(Code) > 0
        End Function

        ''' <summary>
        ''' Passes the whole criteria object to the data layer's FindId and returns its result
        ''' unchanged.
        ''' </summary>
        Public Shared Function FindId(ProcessInfo As EntityObjects.InternalBooks.CLS_ButtonInfo)
            Return DataLayer.InternalBooks.CLS_Button.FindId(ProcessInfo)
        End Function

#End Region

#Region "IcorE_Book"

        ReadOnly Property Version As String Implements IInternalBook.Version
            Get
                Return "V1.0"
            End Get
        End Property

        ReadOnly Property FixedHeaderTable As Boolean Implements IInternalBook.FixedHeaderTable
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Contiene la estructura DEL LIBRO Y LA DEFINICIÓN DE LOS CAMPOS QUE EN ESTE SE DECLAREN
        ''' </summary>
        Public Function GetTemplateFieldStruct() As eBOOK.BusinessLayer.CLS_Template_Field_Collection Implements IInternalBook.GetTemplateFieldStruct
            ' Builds a new collection of eighteen field definitions on each call. Id and Code
            ' share the first row at Y 5, with Code at X 150. The rest sit at X 5 and step down by
            ' 20 from Y 25 to 285, then by 21 to 306 and 327. TabIndex runs 0, 2, 4 and then by 4
            ' up to 44, with uneven gaps after that.
            Try

                Dim Result As New eBOOK.BusinessLayer.CLS_Template_Field_Collection
                Dim field As New CLS_Template_Fields

                With field
                    ' Marked as the primary key. Save uses its value to choose insert (0) or
                    ' update.
                    .BaseField = eBOOK.CoreFoundation.FieldProfileBase.PrimaryKey
                    .Coord_X = 5
                    .Coord_Y = 5
                    .Description = "Id"
                    .FieldName = "Id"
                    .FieldType = eBOOK.FieldTypeConstants.TextValue
                    .isMandatory = True
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"
                    .TabIndex = 0
                    .Width = 100


                    Result.Add(field)
                End With

                Dim field_Code As New CLS_Template_Fields

                With field_Code
                    .Coord_X = 150
                    .Coord_Y = 5
                    .Description = "Codigo"
                    .FieldName = "Code"
                    .FieldType = eBOOK.FieldTypeConstants.LongValue
                    .isMandatory = False
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"
                    .TabIndex = 2
                    .Width = 50

                    Result.Add(field_Code)
                End With

                Dim field_ProgramName As New CLS_Template_Fields

                With field_ProgramName
                    .Coord_X = 5
                    ' Marked mandatory in the layout and also required to be non-empty by
                    ' Validate.
                    .Coord_Y = 25
                    .Description = "Archivo de Programa"
                    .FieldName = "ProgramName"
                    .FieldType = eBOOK.FieldTypeConstants.TextValue
                    .isMandatory = True
                    .Length = 100
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"
                    .TabIndex = 4
                    .Width = 100

                    Result.Add(field_ProgramName)
                End With


                Dim field_SellingPrice As New CLS_Template_Fields

                With field_SellingPrice
                    .Coord_X = 5
                    .Coord_Y = 45
                    .Description = "Precio de Venta Inicial"
                    .FieldName = "SellingPrice"
                    .FieldType = eBOOK.FieldTypeConstants.LongValue
                    .isMandatory = True
                    .Length = 50
                    .Letter = "K"
                    .Read_Only = True
                    .SectionType = "E"
                    .TabIndex = 8

                    Result.Add(field_SellingPrice)
                End With

                Dim field_PromotionalPrice As New CLS_Template_Fields

                With field_PromotionalPrice
                    .Coord_X = 5
                    .Coord_Y = 65
                    .Description = "Precio Promocional"
                    .FieldName = "PromotionalPrice"
                    .FieldType = eBOOK.FieldTypeConstants.TextValue
                    .isMandatory = False
                    .Length = 50
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"
                    .TabIndex = 12
                    .Width = 300

                    Result.Add(field_PromotionalPrice)
                End With

                Dim field_Message As New CLS_Template_Fields

                With field_Message
                    .Coord_X = 5
                    .Coord_Y = 85
                    .Description = "Mensaje"
                    .FieldName = "Message"
                    .FieldType = eBOOK.FieldTypeConstants.TextValue
                    .isMandatory = False
                    .Length = 500
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"
                    .TabIndex = 16
                    .Width = 500

                    Result.Add(field_Message)
                End With

                Dim field_MultipleSelection As New CLS_Template_Fields

                With field_MultipleSelection
                    .Coord_X = 5
                    .Coord_Y = 105
                    .Description = "Selección Multiple"
                    .FieldName = "MultipleSelection"

                    .FieldType = eBOOK.FieldTypeConstants.LongValue
                    .isMandatory = False
                    .Length = 50
                    .Letter = "K"
                    .Read_Only = False
                    .SectionType = "E"
                    .TabIndex = 20

                    Result.Add(field_MultipleSelection)
                End With

                Dim field_InitialExpression As New CLS_Template_Fields

                With field_InitialExpression
                    .Coord_X = 5
                    .Coord_Y = 125
                    .Description = "Expresión Inicial"
                    .FieldName = "InitialExpression"
                    .FieldType = eBOOK.FieldTypeConstants.TextValue
                    .isMandatory = False
                    .Length = 500
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"
                    .TabIndex = 24
                    .Width = 500

                    Result.Add(field_InitialExpression)
                End With


                Dim field_RearTitle As New CLS_Template_Fields

                With field_RearTitle
                    .Coord_X = 5
                    .Coord_Y = 145
                    .Description = "Titulo Posterior"
                    .FieldName = "RearTitle"
                    .FieldType = eBOOK.FieldTypeConstants.TextValue
                    .isMandatory = False
                    .Length = 500
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"
                    .TabIndex = 28
                    .Width = 200

                    Result.Add(field_RearTitle)
                End With

                Dim field_ExternalProgram As New CLS_Template_Fields

                With field_ExternalProgram
                    .Coord_X = 5
                    .Coord_Y = 165
                    .Description = "Programa Externo"
                    ' Labelled as an external program but bound to ProgramSectionName. That is the
                    ' property Validate requires and the field name under which the icon
                    ' attachment is stored.
                    .FieldName = "ProgramSectionName"
                    .FieldType = eBOOK.FieldTypeConstants.TextValue
                    .isMandatory = False
                    .Length = 500
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"
                    .TabIndex = 32
                    .Width = 500

                    Result.Add(field_ExternalProgram)
                End With


                Dim field_NextAction As New CLS_Template_Fields

                With field_NextAction
                    .Coord_X = 5
                    .Coord_Y = 185
                    .Description = "Acción a continuación"
                    .FieldName = "NextAction"
                    .FieldType = eBOOK.FieldTypeConstants.TextValue
                    .isMandatory = False
                    .Length = 500
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"
                    .TabIndex = 36
                    .Width = 300

                    Result.Add(field_NextAction)
                End With

                Dim field_TabbedReturn As New CLS_Template_Fields

                With field_TabbedReturn
                    .Coord_X = 5
                    .Coord_Y = 205
                    .Description = "Retorno Tabuladores"
                    .Documentation = ""
                    .FieldName = "TabbedReturn"
                    .FieldType = eBOOK.FieldTypeConstants.LongValue
                    .isMandatory = False
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"
                    .TabIndex = 40
                    .Width = 50

                    Result.Add(field_TabbedReturn)
                End With

                Dim field_390FlagStatus As New CLS_Template_Fields

                With field_390FlagStatus
                    .Coord_X = 5
                    .Coord_Y = 225
                    .Description = "Estatus de la Bandera 390"
                    .FieldName = "Field_390FlagStatus"
                    .FieldType = eBOOK.FieldTypeConstants.LongValue
                    .isMandatory = False
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"
                    .TabIndex = 44
                    .Width = 50

                    Result.Add(field_390FlagStatus)
                End With

                Dim field_HotKey As New CLS_Template_Fields

                With field_HotKey
                    .Coord_X = 5
                    .Coord_Y = 245
                    .Description = "Tecla de acceso rápido"
                    .FieldName = "HotKey"
                    .FieldType = eBOOK.FieldTypeConstants.TextValue
                    .isMandatory = False
                    .Length = 500
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"
                    .TabIndex = 46
                    .Width = 300

                    Result.Add(field_HotKey)
                End With

                ' From here on isMandatory and Read_Only are not set, and neither are Width or
                ' Length on some fields. Those fields keep whatever CLS_Template_Fields gives them
                ' by default.
                Dim field_SubmitFlag As New CLS_Template_Fields

                With field_SubmitFlag
                    .Coord_X = 5
                    .Coord_Y = 265
                    .Description = "Bandera de  envio"
                    .FieldName = "SubmitFlagStatus"
                    .FieldType = eBOOK.FieldTypeConstants.LongValue
                    .Length = 50
                    .Letter = String.Empty
                    .SectionType = "E"
                    .TabIndex = 48

                    Result.Add(field_SubmitFlag)
                End With

                Dim field_LongPress As New CLS_Template_Fields

                With field_LongPress
                    .Coord_X = 5
                    .Coord_Y = 285
                    .Description = "Presionado Largo"
                    .FieldName = "LongPress"
                    .FieldType = eBOOK.FieldTypeConstants.LongValue
                    .Length = 50
                    .Letter = String.Empty
                    .SectionType = "E"
                    .TabIndex = 54

                    Result.Add(field_LongPress)
                End With

                Dim field_ConfirmationOnSuccess As New CLS_Template_Fields

                With field_ConfirmationOnSuccess
                    .Coord_X = 5
                    .Coord_Y = 306
                    .Description = "Confirmación de Existo"
                    .FieldName = "ConfirmationOnSuccess"
                    .FieldType = eBOOK.FieldTypeConstants.TextValue
                    .SectionType = "E"
                    .TabIndex = 60

                    Result.Add(field_ConfirmationOnSuccess)
                End With

                ' Only a text field in the layout. The icon bytes are stored separately by
                ' UploadIconImageFile from a path passed to it.
                Dim field_IconFilePath As New CLS_Template_Fields

                With field_IconFilePath
                    .Coord_X = 5
                    .Coord_Y = 327
                    .Description = "Ruta del archivo de icono"
                    .FieldName = "IconFilePath"
                    .FieldType = eBOOK.FieldTypeConstants.TextValue
                    .SectionType = "E"
                    .TabIndex = 60

                    Result.Add(field_IconFilePath)
                End With

                Return Result
            Catch ex As Exception
                ' Logs with the shared save-error resource and rethrows the same exception object.
                Console.WriteLine(String.Format(My.Resources.Pblo_Guardar_Error, ex.Message))
                Throw ex
            End Try

        End Function


#End Region

    End Class
End Namespace
