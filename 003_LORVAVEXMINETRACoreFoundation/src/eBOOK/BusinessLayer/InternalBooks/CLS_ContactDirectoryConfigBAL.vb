' Business layer for directory configuration records: every member that reads or writes data hands
' the work to one data-layer object, whose connection string is exposed through this class. Save
' validates a record through the data layer and then chooses between insert and update by the
' record's Id. GetOrInstallDefaultDirectory links a configuration to a book: it reuses an existing
' default configuration, or else finds or installs the default book and inserts a configuration
' pointing at it. The remaining members satisfy IInternalBook, reporting fixed name, description
' and version constants and building the five header fields of the book template.
Imports DS = System.Data
Imports NE = LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports ND = LORVAVEX.MINETRA.CoreFoundation.eBook.DataLayer
Imports NC = LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.TypeMappers.CoreInfoMapper
Imports ComlAfin = LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer


Namespace eBook.BusinessLayer.InternalBooks

  Public Class CLS_ContactDirectoryConfigBAL
    Inherits CLS_InternalBook
    Implements IInternalBook

    Public Const m_BookName As String = "iDirectoryConfig"
    Public Const m_BookDescription As String = "Configuracion de Directorios"
    Public Const m_Version As String = "4.2.0.0"
    Public Const m_DefaultDirectory = "iDirectorioSistema"
    ''' <summary>
    ''' This one data-layer instance serves every query and write in the class, and ConnectionString
    ''' reads and writes its property, so the connection string must be set before any data call,
    ''' including the ones GetOrInstallDefaultDirectory makes.
    ''' </summary>
    Private dalDirConfig As ND.InternalBooks.CLS_ContactDirectoryConfigDAL = New ND.InternalBooks.CLS_ContactDirectoryConfigDAL
    Public Const m_FixedTableName As Boolean = True

    Public Property ConnectionString() As String
      Get
        Return dalDirConfig.ConnectionString
      End Get
      Set(ByVal value As String)
        dalDirConfig.ConnectionString = value
      End Set
    End Property

    Public Function GetDirectoryConfig(ByVal Row As System.Data.DataRow) As NE.InternalBooks.CLS_ContactDirectoryConfigInfo
      Return dalDirConfig.GetDirectoryConfig(Row)
    End Function

    Public Function GetDirectoryConfig(ByVal Id As Integer) As NE.InternalBooks.CLS_ContactDirectoryConfigInfo
      Return dalDirConfig.GetDirectoryConfig(Id)
    End Function

    Public Function GetDirectoryConfig(ByVal Code As String) As NE.InternalBooks.CLS_ContactDirectoryConfigInfo
      Return dalDirConfig.GetDirectoryConfig(Code)
    End Function

    Public Function ConfigurationIsValid(ByVal ConfigurationInfo As NE.InternalBooks.CLS_ContactDirectoryConfigInfo) As Boolean
      Return dalDirConfig.ConfigurationIsValid(ConfigurationInfo)
    End Function

    Public Function Delete(ByVal ConfigurationID As Integer) As Integer
      Return dalDirConfig.Delete(ConfigurationID)
    End Function

    Public Function GetId(ByVal DirectoryCode As String) As Integer
      Return dalDirConfig.GetId(DirectoryCode)
    End Function

    ''' <summary>
    ''' This parameterless overload is not part of IInternalBook; the book-scoped overload further
    ''' down is the one that implements the interface.
    ''' </summary>
    Public Overloads Function GetSimpleHelpTable() As DS.DataTable
      Return dalDirConfig.GetSimpleHelpTable()
    End Function

    Public Function FindBy(ByVal DirectoryConfigInfo As NE.InternalBooks.CLS_ContactDirectoryConfigInfo) As List(Of NE.InternalBooks.CLS_ContactDirectoryConfigInfo)
      Return dalDirConfig.FindBy(DirectoryConfigInfo)
    End Function

    ''' <summary>
    ''' Returns 0 without a write when the argument is Nothing or fails ConfigurationIsValid,
    ''' because the Integer result then keeps its default value. An Id of 0 marks a new record and
    ''' goes to Insert, and any other Id goes to Update; either way that call's result is returned.
    ''' Example: a valid record with Id 0 is inserted, while the same record with Id 12 is updated.
    ''' </summary>
    Public Function Save(ByVal DirectoryConfigurationInfo As NE.InternalBooks.CLS_ContactDirectoryConfigInfo) As Integer
      Try
        If DirectoryConfigurationInfo Is Nothing Then
          Exit Function
        End If

        If ConfigurationIsValid(DirectoryConfigurationInfo) = True Then
          If DirectoryConfigurationInfo.Id = 0 Then
            Dim NewId As Integer = dalDirConfig.Insert(DirectoryConfigurationInfo)
            Return NewId
          Else
            Dim Result = dalDirConfig.Update(DirectoryConfigurationInfo)
            Return Result
          End If
        End If
      Catch ex As Exception
        ' Errors are written to the console and then raised again as a new Exception that carries
        ' only the original message.
        System.Console.WriteLine(String.Format("Error al guardar la configuracion de directorio{0}", ex.Message))
        Throw New Exception(ex.Message)
      End Try
    End Function

    ''' <summary>
    ''' Obtiene el objeto configuracion del directorio por defecto
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDefaultDirectoryConfig() As NE.InternalBooks.CLS_ContactDirectoryConfigInfo
      ' Looks the default up by its code through the string overload, so for a missing code it
      ' returns whatever the data layer yields.
      Return GetDirectoryConfig(m_DefaultDirectory)
    End Function

    ''' <summary>
    ''' Permite instalar el directorio por defecto si es que ya no existe en el sistema
    ''' retorna el Id del directorio por defecto
    ''' </summary>
    ''' <returns></returns>
    Public Function GetOrInstallDefaultDirectory() As Integer
      ' A configuration that already exists with a positive Id skips the install entirely, while a
      ' record that comes back with Id 0 or less is treated as absent.
      Dim conf As NE.InternalBooks.CLS_ContactDirectoryConfigInfo = dalDirConfig.GetDirectoryConfig(m_DefaultDirectory)
      If conf IsNot Nothing Then
        If conf.Id > 0 Then Return conf.Id
      End If

      ' The book id is fetched through a separate data-layer object that is given this instance's
      ' connection string.
      Dim sysId As Integer
      sysId = New DataLayer.CLS_Conf_Bloq With {
        .ConnectionString = ConnectionString
        }.GetBookId(m_DefaultDirectory)

      Select Case sysId
        ' Zero or negative means no book is registered under that code, so the book structure is
        ' installed and the id returned by VerifyBookStruct replaces sysId.
        Case Is <= 0
          'Aqui procedemos a instalar la estructura del libro por defecto
          sysId = New ComlAfin.CLS_Book().VerifyBookStruct(New ComlAfin.DefaultBooks.EndUser().GetEndUserBookStructure(BookDirectoryConfig.DefaultBookName))
      End Select

      ' Only a positive book id yields a new configuration. Its code is m_DefaultDirectory, so the
      ' lookup at the top of the method finds it on later calls. The method returns whatever
      ' Insert returns.
      If sysId > 0 Then
        conf = New NE.InternalBooks.CLS_ContactDirectoryConfigInfo
        conf.BookId = sysId
        conf.Code = m_DefaultDirectory
        conf.Description = "Directorio Principal de contactos del sistema"
        conf.Name = "Directorio Principal"
        Return dalDirConfig.Insert(conf)
      Else
        Throw New Exception("Error al instalar el nuevo directorio por defecto <iDirectorioSistema>")
      End If
    End Function

    Public Overloads Function GetSimpleHelpTable(ByVal Bookid As Integer) As System.Data.DataTable Implements IInternalBook.GetSimpleHelpTable
      Return dalDirConfig.GetSimpleHelpTable(Bookid)
    End Function

    Public ReadOnly Property BookName() As String Implements IInternalBook.BookName
      Get
        Return m_BookName
      End Get
    End Property

    Public ReadOnly Property BookDescription() As String Implements IInternalBook.BookDescription
      Get
        Return m_BookDescription
      End Get
    End Property

    Public ReadOnly Property Version() As String Implements IInternalBook.Version
      Get
        Return m_Version
      End Get
    End Property

    ''' <summary>
    ''' Returns a literal True, which matches m_FixedTableName.
    ''' </summary>
    Public ReadOnly Property FixedHeaderTable() As Boolean Implements IInternalBook.FixedHeaderTable
      Get
        Return True
      End Get
    End Property

    ''' <summary>
    ''' Builds five header fields, all in section E at X 5, stacked 20 units apart on Y (5, 25, 45,
    ''' 65, 85); TabIndex runs 0, 5, 10, 15 and then 35 for the version field.
    ''' </summary>
    Public Function GetTemplateFieldStruct() As BusinessLayer.CLS_Template_Field_Collection Implements IInternalBook.GetTemplateFieldStruct
      Dim dies As BusinessLayer.CLS_Template_Field_Collection = New BusinessLayer.CLS_Template_Field_Collection
      Dim row As CLS_Template_Fields = New CLS_Template_Fields
      ' The Id field sets no Length, unlike the others, which use 50 or 500.
      row.BaseField = 1
      row.Coord_X = 5
      row.Coord_Y = 5
      row.Description = "Id"
      row.FieldName = "iBookId"
      row.FieldType = "HWD"
      row.isMandatory = True
      row.Letter = String.Empty
      row.Read_Only = False
      row.SectionType = "E"
      row.TabIndex = 0
      dies.Add(row)

      row = New CLS_Template_Fields
      row.BaseField = 2
      row.Coord_X = 5
      row.Coord_Y = 25
      row.Description = "Codigo"
      row.FieldName = "iBookCode"
      row.FieldType = "Codigo"
      row.isMandatory = True
      row.Letter = String.Empty
      row.Length = 50
      row.Read_Only = False
      row.SectionType = "E"
      row.TabIndex = 5
      dies.Add(row)

      row = New CLS_Template_Fields
      row.BaseField = 3
      row.Coord_X = 5
      row.Coord_Y = 45
      row.Description = "Descripcion"
      row.FieldName = "iBookDescription"
      row.FieldType = "Codigo"
      row.isMandatory = False
      row.Letter = String.Empty
      row.Length = 500
      row.Read_Only = False
      row.SectionType = "E"
      row.TabIndex = 10
      dies.Add(row)

      row = New CLS_Template_Fields
      row.BaseField = 4
      row.Coord_X = 5
      row.Coord_Y = 65
      row.Description = "Nombre"
      row.FieldName = "iBookName"
      row.FieldType = "Titulo"
      row.isMandatory = True
      row.Letter = "M"
      row.Length = 50
      row.Read_Only = False
      row.SectionType = "E"
      row.TabIndex = 15
      dies.Add(row)

      row = New CLS_Template_Fields
      ' Only the version field has BaseField 0; the others are numbered 1 to 4.
      row.BaseField = 0
      row.Coord_X = 5
      row.Coord_Y = 85
      row.Description = "Version"
      row.FieldName = "iBookVersion"
      row.FieldType = "Titulo"
      row.isMandatory = False
      row.Letter = "V"
      row.Length = 50
      row.Read_Only = False
      row.SectionType = "E"
      row.TabIndex = 35
      dies.Add(row)

      Return dies
    End Function

  End Class
End Namespace
