' Wraps the data-layer store for tree-structure field definitions with validation, and supplies
' the fixed layout an editor uses for this book. Save is the only write path here. It runs
' Validate first and only then picks Insert or Update, depending on whether Id is zero.
' GetEntityObject and FindBy pass straight through to the data layer without checks. A validation
' error is wrapped once in Validate and again in Save, so the caller sees the resource text nested
' twice around the original message.
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.BookFoundation
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.BookFoundation

Namespace eBook.BusinessLayer.InternalBooks

    Public Class CLS_BookTreeStructField

        Inherits CLS_InternalBook
        Implements IInternalBook

        Public Const m_FixedTableName As Boolean = True


#Region "Properties"

        ReadOnly Property BookName As String Implements IInternalBook.BookName
            Get
                Return "BookTreeStruct_Field"
            End Get
        End Property

        ReadOnly Property BookDescription As String Implements IInternalBook.BookDescription
            Get
                Return "Base  Preguntas"
            End Get
        End Property


        ''' <summary>
        ''' Shared pass-through with no checks of its own. What comes back for an unknown Id is
        ''' whatever the data layer returns.
        ''' </summary>
        Public Shared Function GetEntityObject(Id As Int32) As EntityObjects.InternalBooks.CLS_BookTreeStructFieldInfo
            Return DataLayer.InternalBooks.CLS_BookTreeStructFields.GetEntityObject(Id)
        End Function


        ''' <summary>
        ''' Almacena logica/Fisicamente una definicion de campo
        ''' </summary>
        ''' <returns>Devuelve el id del registro guardado</returns>
        Public Shared Function Save(FieldCfg As EntityObjects.InternalBooks.CLS_BookTreeStructFieldInfo) As Integer
            Try
                ' A Nothing argument skips every branch and falls off the end of the function,
                ' which in Visual Basic returns the Integer default 0.
                If (Not FieldCfg Is Nothing) Then

                    With FieldCfg

                        ' Validate either returns True or throws, so the false path is never
                        ' taken. A failed check surfaces as an exception caught below.
                        If (Validate(FieldCfg)) Then

                            ' Id 0 marks a record never stored, so it goes to Insert. Any other Id
                            ' goes to Update. In both cases the data layer's return value is
                            ' passed back as the saved id.
                            If (.Id = 0) Then
                                Return DataLayer.InternalBooks.CLS_BookTreeStructFields.Insert(FieldCfg)
                            Else
                                Return DataLayer.InternalBooks.CLS_BookTreeStructFields.Update(FieldCfg)
                            End If

                        End If
                    End With
                End If

            Catch ex As Exception
                ' Any failure, including one already wrapped by Validate, is formatted into the
                ' Save resource message and logged to the console. It is then thrown as a new
                ' exception that does not keep the original as InnerException.
                Dim exMsg As String = String.Format(My.Resources.CLS_BookTreeStructField_Save, ex.Message)
                Console.WriteLine(exMsg)
                Throw New Exception(exMsg)
            End Try
        End Function


        ''' <summary>
        ''' FieldName and FieldDescription must be neither Nothing nor empty, and TreeCfgId must be
        ''' positive, so 0 or -1 is rejected. The checks run in that order and the first failure
        ''' throws. A Nothing argument passes as valid.
        ''' </summary>
        Private Shared Function Validate(FieldCfg As EntityObjects.InternalBooks.CLS_BookTreeStructFieldInfo) As Boolean
            Try

                If (Not FieldCfg Is Nothing) Then
                    With FieldCfg

                        If (String.IsNullOrEmpty(.FieldName)) Then Throw New Exception(My.Resources.CLS_BookTreeStructField_Validate_Validate_FieldName)
                        If (String.IsNullOrEmpty(.FieldDescription)) Then Throw New Exception(My.Resources.CLS_BookTreeStructField_Validate_FieldDescription_Should_be_provided)
                        If (.TreeCfgId <= 0) Then Throw New Exception(My.Resources.CLS_BookTreeStructField_Validate_TreeCfgId_Should_be_provided)
                    End With
                End If

                Return True

            Catch ex As Exception
                Dim exMsg As String = String.Format(My.Resources.CLS_BookTreeStructField_validate__ex_message, ex.Message)
                Console.WriteLine(exMsg)
                Throw New Exception(exMsg)
            End Try
        End Function


#End Region

#Region "Retrieve"


        ''' <summary>
        ''' The criteria object is handed unchanged to the data layer, which decides how its filled
        ''' properties filter the list.
        ''' </summary>
        Public Shared Function FindBy(FieldCfgInfo As EntityObjects.InternalBooks.CLS_BookTreeStructFieldInfo) As List(Of EntityObjects.InternalBooks.CLS_BookTreeStructFieldInfo)
            Return DataLayer.InternalBooks.CLS_BookTreeStructFields.FindBy(FieldCfgInfo)
        End Function

#End Region

#Region "Icore_Book"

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
        ''' Builds a new collection of four definitions on every call. They are stacked at X 5 with
        ''' Y stepping by 20 (5, 25, 45, 65) and TabIndex by 4 (0, 4, 8, 12). Keeping that pattern,
        ''' a fifth field would sit at Y 85 with TabIndex 16.
        ''' </summary>
        Public Function GetTemplateFieldStruct() As eBOOK.BusinessLayer.CLS_Template_Field_Collection Implements IInternalBook.GetTemplateFieldStruct
            Try

                Dim Result As New eBOOK.BusinessLayer.CLS_Template_Field_Collection
                Dim field As New CLS_Template_Fields

                With field
                    ' TreeCfgId is the only field here not marked Read_Only. It is the same value
                    ' Validate requires to be positive.
                    .Coord_X = 5
                    .Coord_Y = 5
                    .Description = "Configuracion estructura de árbol"
                    .FieldName = "TreeCfgId"
                    .FieldType = eBOOK.FieldTypeConstants.LongValue
                    .isMandatory = True
                    .Letter = "K"
                    .Read_Only = False
                    .SectionType = "E"
                    .TabIndex = 0

                    Result.Add(field)
                End With

                Dim field_number As New CLS_Template_Fields

                With field_number
                    .Coord_X = 5
                    .Coord_Y = 25
                    .Description = "Numero de campo"
                    .FieldName = "FieldNumber"
                    .FieldType = eBOOK.FieldTypeConstants.TextValue
                    .isMandatory = True
                    .Length = 50
                    .Letter = String.Empty
                    .Read_Only = True
                    .SectionType = "E"
                    .TabIndex = 4

                    Result.Add(field_number)
                End With
                Dim field_FieldName As New CLS_Template_Fields

                With field_FieldName
                    .Coord_X = 5
                    .Coord_Y = 45
                    .Description = "Nombre de campo"
                    .FieldName = "FieldName"
                    .FieldType = eBOOK.FieldTypeConstants.TextValue
                    .isMandatory = True
                    .Length = 50
                    .Letter = String.Empty
                    .Read_Only = True
                    .SectionType = "E"
                    .TabIndex = 8

                    Result.Add(field_FieldName)
                End With
                Dim field_Letter As New CLS_Template_Fields

                With field_Letter
                    .Coord_X = 5
                    .Coord_Y = 65
                    .Description = "Letra Del Campo"
                    .FieldName = "Letter"
                    .FieldType = eBOOK.FieldTypeConstants.TextValue
                    .isMandatory = True
                    .Length = 50
                    .Letter = "L"
                    .Read_Only = True
                    .SectionType = "E"
                    .TabIndex = 12

                    Result.Add(field_Letter)
                End With
                Return Result
            Catch ex As Exception
                ' Logs with the shared save-error resource, then rethrows the same exception
                ' object.
                Console.WriteLine(String.Format(My.Resources.Pblo_Guardar_Error, ex.Message))
                Throw ex
            End Try

        End Function
#End Region

    End Class
End Namespace
