' Business-layer side of the eControlLayout book, which stores per-form control layouts as XML
' text, either as one shared default or as a per-user copy. It describes the book's template of
' five positioned fields for the book framework, and passes every data read and write to a
' data-access object created in the constructor. Both save methods first look up the record
' matching the form, layout name and extra key, so an existing row is updated rather than a second
' one added. GetLayoutXml reads the user copy before the default one, and ConnectionString is kept
' only on the data-access object.
Imports LORVAVEX.EVRERA.Tipos.Entidad
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
Namespace eBOOK.BusinessLayer.InternalBooks
    Public Class CLS_eControlLayout_BAL
        Inherits eBook.BusinessLayer.CLS_InternalBook
        Implements eBook.BusinessLayer.IInternalBook
#Region "Template Version 1.0.0.0"
        Public Const TemplateVersion As String = "1.0.0.0"
#End Region
        Public Const m_BookName As String = "eControlLayout"
        ''' <summary>
        ''' Created once in the constructor; every query and save in this class goes through this
        ''' instance.
        ''' </summary>
        Protected m_eControlLayout_DAL As CLS_eControlLayout_DAL
        Public Sub New()
            MyBase.New()
            m_eControlLayout_DAL = New CLS_eControlLayout_DAL()
        End Sub
        ''' <summary>
        ''' Has no backing field of its own: reads and writes go straight to the data-access object,
        ''' so a value set here applies to all later calls.
        ''' </summary>
        Public Property ConnectionString As String
            Get
                Return m_eControlLayout_DAL.ConnectionString
            End Get
            Set(value As String)
                m_eControlLayout_DAL.ConnectionString = value
            End Set
        End Property
        ''' <summary>
        ''' Private but bound to the interface member, so the book name is reachable from outside
        ''' only through IInternalBook.
        ''' </summary>
        Private ReadOnly Property BookName() As String Implements eBOOK.BusinessLayer.IInternalBook.BookName
            Get
                Return m_BookName
            End Get
        End Property
        ReadOnly Property BookDescription() As String
            Get
                Return "Un ExtendedControl es un Control (ResponsiveGrid o ResponsiveTree) dentro de un Formulario (socio, cuenta...) que sabe ''dibujarse'' a si mismo, es decir, como ser visualizado (ancho de cada columna, posicion de cada columna...)" & vbNewLine &
                    "Esta tabla tambien almacena el calendario de trabajo diario de un socio LORVAVEX"
            End Get
        End Property
        ReadOnly Property Version() As String
            Get
                Return "1.2"
            End Get
        End Property
        ''' <summary>
        ''' Always True for this book.
        ''' </summary>
        ReadOnly Property FixedHeaderTable() As Boolean Implements eBook.BusinessLayer.IInternalBook.FixedHeaderTable
            Get
                Return True
            End Get
        End Property
        Function GetBookStructure(ByVal AssemblyName As String) As eBook.BusinessLayer.CLS_BookStructure Implements eBook.BusinessLayer.IInternalBook.GetBookStructure
            Try
                ' Joins the fixed "1.2" with the book name, giving "1.2.eControlLayout", which is
                ' passed separately from the template's Version value.
                Dim BookVersion As String = String.Format("1.2.{0}", m_BookName)
                Dim BookInfo As New CLS_BookInfo
                BookInfo.Name = m_BookName
                BookInfo.Description = BookDescription
                BookInfo.Status = CLS_BookInfo.eStatus.Desarrollo
                Dim TemplateInfo As New eBook.BusinessLayer.CLS_Template
                TemplateInfo.Version = Version
                TemplateInfo.Description = m_BookName
                TemplateInfo.Fields = GetTemplateFieldStruct()
                Return New eBook.BusinessLayer.CLS_BookStructure(AssemblyName, BookInfo, BookVersion, TemplateInfo)
            Catch ex As Exception
                ' Callers receive a plain Exception whose message carries this method label and
                ' the original message, after it has been written to the console.
                Dim msg As String = String.Format("CLS_eControlLayout_BAL.GetBookStruct >> {0}", ex.Message)
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try
        End Function
        ''' <summary>
        ''' Builds the five template fields, all in section "E", with tab indexes stepping by 4 (0,
        ''' 4, 8, 12, 16). Rows sit 21 units apart once the 21 offset is subtracted, so their Y
        ''' values are 5, 26, 47, 68 and 89. FormName and LayoutName are marked mandatory and
        ''' ExtraKey is marked not mandatory. LayoutXml and IsDefault leave isMandatory at the field
        ''' class's default.
        ''' </summary>
        Public Function GetTemplateFieldStruct() As eBOOK.BusinessLayer.CLS_Template_Field_Collection

            Dim TemplateFields As New eBOOK.BusinessLayer.CLS_Template_Field_Collection

            Dim Field_Description As New eBOOK.BusinessLayer.CLS_Template_Fields
            With Field_Description
                .Description = "FormName"
                .SectionType = "E"c
                .isMandatory = True
                .FieldType = "varchar"
                .TabIndex = 0
                .FieldName = "FormName"
                .Coord_X = 5
                .Coord_Y = 26 - 21
                .Width = 112
            End With
            TemplateFields.Add(Field_Description)

            Dim Field_LayoutName As New eBOOK.BusinessLayer.CLS_Template_Fields
            With Field_LayoutName
                .Description = "LayoutName"
                .SectionType = "E"c
                .isMandatory = True
                .FieldType = "varchar"
                .TabIndex = 4
                .FieldName = "LayoutName"
                .Coord_X = 5
                .Coord_Y = 47 - 21
                .Width = 112
            End With
            TemplateFields.Add(Field_LayoutName)

            Dim Field_ExtraKey As New eBOOK.BusinessLayer.CLS_Template_Fields
            With Field_ExtraKey
                .Description = "ExtraKey"
                .SectionType = "E"c
                .isMandatory = False
                .FieldType = "varchar"
                .TabIndex = 8
                .FieldName = "ExtraKey"
                .Coord_X = 5
                .Coord_Y = 68 - 21
                .Width = 112
            End With
            TemplateFields.Add(Field_ExtraKey)

            Dim Field_LayoutXml As New eBOOK.BusinessLayer.CLS_Template_Fields
            With Field_LayoutXml
                .Description = "LayoutXml"
                .SectionType = "E"c
                ' LayoutXml is the only text field, with length 5000 and width 200 instead of 112,
                ' because it holds the whole serialized layout.
                .FieldType = "text"
                .Length = 5000
                .TabIndex = 12
                .FieldName = "LayoutXml"
                .Coord_X = 5
                .Coord_Y = 89 - 21
                .Width = 200
            End With
            TemplateFields.Add(Field_LayoutXml)

            Dim Field_IsDefault As New eBOOK.BusinessLayer.CLS_Template_Fields
            With Field_IsDefault
                .Description = "IsDefault"
                .SectionType = "E"c
                .FieldType = "bit"
                .TabIndex = 16
                .FieldName = "IsDefault"
                .Coord_X = 5
                .Coord_Y = 110 - 21
                .Width = 112
            End With
            TemplateFields.Add(Field_IsDefault)

            Return TemplateFields
        End Function
        Public Function GetEntityObject(ByVal Id As Integer) As CLS_eControlLayout_Info
            Return m_eControlLayout_DAL.GetEntityObject(Id)
        End Function
        ''' <summary>
        ''' Looks up by the three key values only, with no user, which identifies the shared default
        ''' record.
        ''' </summary>
        Public Function GetDefaultLayout(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String) As CLS_eControlLayout_Info
            Return m_eControlLayout_DAL.GetDefaultLayout(FormName, LayoutName, ExtraKey)
        End Function
        Public Function GetUserLayout(ByVal UserLogin As String, ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String) As CLS_eControlLayout_Info
            Return m_eControlLayout_DAL.GetUserLayout(UserLogin, FormName, LayoutName, ExtraKey)
        End Function
        ''' <summary>
        ''' UserName is used only to find an existing record. The fields copied onto the saved
        ''' object are the three keys, the XML and IsDefault = False. A found record keeps its Id,
        ''' so SaveLayout updates it. Otherwise a new object is used, which SaveLayout inserts when
        ''' its Id is 0.
        ''' </summary>
        Public Function SaveUserLayout(ByVal UserName As String, ByVal EntityObject As CLS_eControlLayout_Info) As Integer
            Try
                With EntityObject
                    ' A Nothing EntityObject fails here on member access, and the catch below
                    ' rewraps that error with the "SaveUserLayout::" prefix.
                    Dim Layout As CLS_eControlLayout_Info = GetUserLayout(UserName, .FormName, .LayoutName, .ExtraKey)
                    If Layout Is Nothing Then Layout = New CLS_eControlLayout_Info
                    Layout.FormName = .FormName
                    Layout.LayoutName = .LayoutName
                    Layout.ExtraKey = .ExtraKey
                    Layout.LayoutXml = .LayoutXml
                    Layout.IsDefault = False
                    Return SaveLayout(Layout)
                End With
            Catch ex As Exception
                Throw New Exception(String.Format("SaveUserLayout:: {0}", ex.Message))
            End Try
        End Function
        ''' <summary>
        ''' Same lookup-then-save steps as SaveUserLayout, but it matches and writes the default
        ''' record, with IsDefault forced to True.
        ''' </summary>
        Public Function SaveDefaultLayout(ByVal EntityObject As CLS_eControlLayout_Info) As Integer
            Try
                With EntityObject
                    Dim Layout As CLS_eControlLayout_Info = GetDefaultLayout(.FormName, .LayoutName, .ExtraKey)
                    If Layout Is Nothing Then Layout = New CLS_eControlLayout_Info
                    Layout.FormName = .FormName
                    Layout.LayoutName = .LayoutName
                    Layout.ExtraKey = .ExtraKey
                    Layout.LayoutXml = .LayoutXml
                    Layout.IsDefault = True
                    Return SaveLayout(Layout)
                End With
            Catch ex As Exception
                Throw New Exception(String.Format("SaveDefaultLayout:: {0}", ex.Message))
            End Try
        End Function
        ''' <summary>
        ''' Returns the record Id. For an insert this is whatever the data layer's Insert returns.
        ''' For an update it is the existing Id when Update reports more than zero rows, else 0. For
        ''' example, Id 17 with Update returning 1 gives 17, and with 0 gives 0.
        ''' </summary>
        Private Function SaveLayout(ByVal EntityObject As CLS_eControlLayout_Info) As Integer
            Try
                If Not EntityObject Is Nothing Then
                    With EntityObject
                        If .Id = 0 Then
                            Return m_eControlLayout_DAL.Insert(EntityObject)
                        Else
                            If m_eControlLayout_DAL.Update(EntityObject) > 0 Then
                                Return .Id
                            Else
                                Return 0
                            End If
                        End If
                    End With
                End If
                ' Reached only for a Nothing argument, since every other path returns. The catch
                ' then prefixes it, so a public caller's message reads like "SaveDefaultLayout::
                ' SaveLayout:: ...".
                Throw New Exception("El parámetro EntityObject no puede ser nulo")
            Catch ex As Exception
                Throw New Exception(String.Format("SaveLayout:: {0}", ex.Message))
            End Try
        End Function
        Public Function GetLayoutXml(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String) As String
            Try
                Dim Layout As CLS_eControlLayout_Info = Nothing
                ' Outside design mode the current user's own layout is tried first. In design mode
                ' the default is read here and then read again below.
                If Not eBook.ModFunciones.DesignMode Then Layout = GetUserLayout(LORVAVEX.EVRERA.[GLOBAL].gUsuario.Login, FormName, LayoutName, ExtraKey) Else Layout = GetDefaultLayout(FormName, LayoutName, ExtraKey)
                ' A record whose XML is empty or whitespace counts as missing, so the lookup falls
                ' through to the default.
                If Not Layout Is Nothing AndAlso Not String.IsNullOrWhiteSpace(Layout.LayoutXml) Then Return Layout.LayoutXml
                Layout = GetDefaultLayout(FormName, LayoutName, ExtraKey)
                If Not Layout Is Nothing AndAlso Not String.IsNullOrWhiteSpace(Layout.LayoutXml) Then Return Layout.LayoutXml
                Return String.Empty
            Catch
                ' Any failure, including a data-access error, yields an empty string, the same
                ' result as finding no layout at all.
                Return String.Empty
            End Try
        End Function
        ''' <summary>
        ''' Passes the key values and the default/user flag to the data layer and returns its Date
        ''' unchanged.
        ''' </summary>
        Public Function GetLayout_Fha_cambio(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String, ByVal isDefault As Boolean) As Date
            Return m_eControlLayout_DAL.GetLayout_Fha_cambio(FormName, LayoutName, ExtraKey, isDefault)
        End Function
    End Class

End Namespace
