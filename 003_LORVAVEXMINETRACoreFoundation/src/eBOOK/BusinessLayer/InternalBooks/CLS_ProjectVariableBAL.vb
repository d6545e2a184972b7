' Business layer for the accounting process variables book, where each variable is keyed by
' program, section and variable name and carries typed values such as NumeroValue. Every read,
' write and delete goes to the one CLS_ProjectVariableDAL instance held in a private field. The
' connection string is stored on that instance, not here. Save validates through
' ConfigurationIsValid, then inserts when Id is 0 and updates otherwise.
' CreateNewAccountingProjectVariables uses Save to seed the current process month and year for a
' section and then refreshes the alert configuration. GetTemplateFieldStruct describes the
' edit-form layout for the book.
Imports CoreMinetra.Data

Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.DataLayer.InternalBooks


Namespace eBook.BusinessLayer.InternalBooks

Public Class CLS_ProjectVariableBAL : Inherits CLS_InternalBook
    Implements IInternalBook


#Region " Book Declarations "

    ''' <summary>
    ''' Exposed through FixedHeaderTable. As a Const it is shared by every instance and cannot be
    ''' changed at run time.
    ''' </summary>
    Public Const m_FixedTableName As Boolean = True

#End Region

#Region " Properties "
    ''' <summary>
    ''' Pass-through to the DAL object, so the value lives only on DALObject and is seen by every
    ''' data call this class makes.
    ''' </summary>
    Property ConnectionString() As String Implements IInternalBook.ConnectionString
        Get
            Return DALObject.ConnectionString
        End Get
        Set(ByVal value As String)
            DALObject.ConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' Looks up one variable by its numeric Id. The result, including what happens when nothing
    ''' matches, comes straight from the DAL.
    ''' </summary>
    Public Function GetProjectVariable(ByVal Id As Integer) As CLS_ProjectVariableInfo
        Return DALObject.GetProjectVariable(Id)
    End Function


    ''' <summary>
    ''' Returns the DAL's full list unchanged, with no filtering or sorting here.
    ''' </summary>
    Public Function GetAllProjectVariables() As System.Collections.Generic.List(Of EntityObjects.InternalBooks.CLS_ProjectVariableInfo)
        Return DALObject.GetAllProjectVariables()
    End Function

    ''' <summary>
    ''' Checks the four key fields for Nothing only, so an empty string passes. It never returns
    ''' False: an invalid object throws with a Spanish message, so callers see every failure as an
    ''' exception.
    ''' </summary>
    Function ConfigurationIsValid(ByVal ProjectVariableInfo As CLS_ProjectVariableInfo) As Boolean
        If ProjectVariableInfo Is Nothing Then
            Throw New Exception("Objecto de Aplicaciones no ha sido instanciado.")
        End If

        If ProjectVariableInfo.ProgramName Is Nothing Then
            Throw New Exception("Debe asignar un código para la aplicación a crear.")
        End If

        If ProjectVariableInfo.SectionName Is Nothing Then
            Throw New Exception("Debe asignar un número de sección para la aplicación a crear.")
        End If

        If ProjectVariableInfo.VariableType Is Nothing Then
            Throw New Exception("Debe asignar un tipo para la variable a crear.")
        End If

        If ProjectVariableInfo.VariableName Is Nothing Then
            Throw New Exception("Debe asignar un nombre para la variable a crear.")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Inserts when Id is 0 and returns whatever DAL Insert returns. Otherwise it updates and
    ''' returns the existing Id when Update reports a positive count, or -1 when it does not. Any
    ''' failure, validation included, is rethrown as a new exception whose message is the fixed
    ''' error prefix plus the original message text only.
    ''' </summary>
    Function Save(ByVal ProjectVariableInfo As CLS_ProjectVariableInfo) As Short
        Try
            If Me.ConfigurationIsValid(ProjectVariableInfo) Then
                ' Id 0 marks a record that has not been stored yet.
                If ProjectVariableInfo.Id = 0 Then
                    Return DALObject.Insert(ProjectVariableInfo)
                ElseIf DALObject.Update(ProjectVariableInfo) > 0 Then
                    Return ProjectVariableInfo.Id
                Else
                    Return -1
                End If
            Else
                Return -1
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("[ERROR] En la creación/actualización de la Variable. Msg: {0}", ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' The DAL result is narrowed to Short with CType, so a numeric result outside -32768 to 32767
    ''' raises an overflow error instead of being truncated.
    ''' </summary>
    Function Delete(ByVal Id As Short) As Short
        Return CType(DALObject.DeleteProjectVariable(Id), Short)
    End Function

    ''' <summary>
    ''' Overload that finds a variable by its natural key of program, section and variable name
    ''' instead of by Id.
    ''' </summary>
    Function GetProjectVariable(ByVal ProgramName As System.String, ByVal SectionName As System.String, ByVal VariableName As System.String) As EntityObjects.InternalBooks.CLS_ProjectVariableInfo
        Return DALObject.GetProjectVariable(ProgramName, SectionName, VariableName)
    End Function

    ''' <summary>
    ''' Seeds two process-period variables for one accounting section under program "PC". MESPROCESO
    ''' holds the current month and ANOPROCESO the current year, so a call made in month 7 stores 7
    ''' in MESPROCESO. Both writes go through Save, so each is validated and inserted or updated by
    ''' the usual Id rule.
    ''' </summary>
    Public Function CreateNewAccountingProjectVariables(ByVal Code As String) As Integer
        Try
            ' A fresh info object is built for each variable so the second Save does not carry
            ' over the first one's values.
            Dim nCLS_ProjectVariableInfo As New CLS_ProjectVariableInfo

            nCLS_ProjectVariableInfo.ProgramName = "PC"

            nCLS_ProjectVariableInfo.SectionName = Code
            nCLS_ProjectVariableInfo.VariableName = "MESPROCESO"
            '------------------------------------
            nCLS_ProjectVariableInfo.NumeroValue = Now.Date.Month
            Save(nCLS_ProjectVariableInfo)
            '------------------------------------
            nCLS_ProjectVariableInfo = New CLS_ProjectVariableInfo
            nCLS_ProjectVariableInfo.ProgramName = "PC"
            nCLS_ProjectVariableInfo.SectionName = Code
            nCLS_ProjectVariableInfo.VariableName = "ANOPROCESO"

            nCLS_ProjectVariableInfo.NumeroValue = Now.Date.Year
            Save(nCLS_ProjectVariableInfo)

            ' Runs only after both variables are saved. The first argument is the section's table
            ' name built from the code, so Code "01" yields "ta_01".
            Dim nCLS_AlertasConfigBAL As New CLS_AlertasConfigBAL
            nCLS_AlertasConfigBAL.UpdateProcessMonth(String.Format("ta_{0}", Code), "PC", Code)

        Catch ex As Exception
            ' Only the message is kept. The original exception type and inner exception are not
            ' passed on.
            Throw New Exception(ex.Message)
        End Try
    End Function

#End Region


#Region " Base Class Overrides "

    ''' <summary>
    ''' The metadata below is constant and identifies this book to code that works through
    ''' IInternalBook.
    ''' </summary>
    Public ReadOnly Property Version() As String Implements IInternalBook.Version
        Get
            Return "5.1"
        End Get
    End Property

    Public ReadOnly Property FixedHeaderTable() As Boolean Implements IInternalBook.FixedHeaderTable
        Get
            Return m_FixedTableName
        End Get
    End Property

    Public ReadOnly Property BookName() As String Implements IInternalBook.BookName
        Get
            Return "VariblesProcCONTA"
        End Get
    End Property

    Public ReadOnly Property BookDescription() As String Implements IInternalBook.BookDescription
        Get
            Return "Variables de entorno de procesos Contables"
        End Get
    End Property

    ''' <summary>
    ''' Created together with the object and shared by the ConnectionString property and every data
    ''' method above.
    ''' </summary>
    Dim DALObject As New CLS_ProjectVariableDAL

    ''' <summary>
    ''' Builds the edit-form description of the book. Each entry gives a bound property name, its
    ''' type name, X/Y position, width, length, tab order and flags. Rows are stacked 20 units apart
    ''' from Y=5, and ShortId and ProgramName sit side by side on the first row at X 5 and 150.
    ''' </summary>
    Public Function GetTemplateFieldStruct() As CLS_Template_Field_Collection Implements IInternalBook.GetTemplateFieldStruct
        Dim TemplateFields As CLS_Template_Field_Collection = Nothing
        Try

            TemplateFields = New CLS_Template_Field_Collection

            ' Only this first field sets BaseField.
            Dim TemplateField As New CLS_Template_Fields

            TemplateField.BaseField = 1

            TemplateField.Coord_X = 5
            TemplateField.Coord_Y = 5
            TemplateField.Description = "Código"
            TemplateField.FieldName = "ShortId"
            TemplateField.FieldType = "System.Int16"
            TemplateField.isMandatory = True
            TemplateField.Letter = String.Empty
            TemplateField.Read_Only = False
            TemplateField.SectionType = "E"
            TemplateField.TabIndex = 0
            TemplateField.Width = 100

            TemplateFields.Add(TemplateField)

            ' A new instance for each field keeps this entry's settings apart from the one already
            ' added to the collection.
            TemplateField = New CLS_Template_Fields


            TemplateField.Coord_X = 150
            TemplateField.Coord_Y = 5
            TemplateField.Description = "Grupo Informacion"
            TemplateField.FieldName = "ProgramName"
            TemplateField.FieldType = "System.String"
            TemplateField.isMandatory = False
            TemplateField.Letter = String.Empty
            TemplateField.Read_Only = False
            TemplateField.SectionType = "E"
            TemplateField.TabIndex = 2
            TemplateField.Width = 50

            TemplateFields.Add(TemplateField)

            TemplateField = New CLS_Template_Fields


            '--------------------------------------------------------
            TemplateField.Coord_X = 5
            TemplateField.Coord_Y = 25
            TemplateField.Description = "Periodo de Informa"
            TemplateField.FieldName = "SectionName"
            TemplateField.FieldType = "System.String"
            TemplateField.isMandatory = True
            TemplateField.Length = 100
            TemplateField.Letter = String.Empty
            TemplateField.Read_Only = False
            TemplateField.SectionType = "E"
            TemplateField.TabIndex = 4
            TemplateField.Width = 100

            TemplateFields.Add(TemplateField)

            TemplateField = New CLS_Template_Fields


            TemplateField.Coord_X = 5
            TemplateField.Coord_Y = 45
            TemplateField.Description = "Nombre"
            TemplateField.FieldName = "VariableName"
            TemplateField.FieldType = "System.String"
            TemplateField.isMandatory = True
            TemplateField.Length = 50
            TemplateField.Letter = String.Empty
            TemplateField.Read_Only = True
            TemplateField.SectionType = "E"
            TemplateField.TabIndex = 8

            TemplateFields.Add(TemplateField)

            TemplateField = New CLS_Template_Fields


            TemplateField.Coord_X = 5
            TemplateField.Coord_Y = 65
            TemplateField.Description = "Detalle"
            TemplateField.FieldName = "VariableDetail"
            TemplateField.FieldType = "System.Int16"
            TemplateField.isMandatory = False
            TemplateField.Length = 50
            TemplateField.Letter = String.Empty
            TemplateField.Read_Only = False
            TemplateField.SectionType = "E"
            TemplateField.TabIndex = 12
            TemplateField.Width = 112

            TemplateFields.Add(TemplateField)

            TemplateField = New CLS_Template_Fields


            TemplateField.Coord_X = 5
            TemplateField.Coord_Y = 85
            TemplateField.Description = "VariableClass"
            TemplateField.FieldName = "VariableClass"
            TemplateField.FieldType = "System.Int16"
            TemplateField.isMandatory = False
            TemplateField.Length = 50
            TemplateField.Letter = String.Empty
            TemplateField.Read_Only = False
            TemplateField.SectionType = "E"
            TemplateField.TabIndex = 16
            TemplateField.Width = 112

            TemplateFields.Add(TemplateField)

            TemplateField = New CLS_Template_Fields


            TemplateField.Coord_X = 5
            TemplateField.Coord_Y = 105
            TemplateField.Description = "Código de Proceso SQL"
            TemplateField.FieldName = "VariableSQLProcess"
            TemplateField.FieldType = "System.String"
            TemplateField.isMandatory = False
            TemplateField.Length = 1000
            TemplateField.Letter = String.Empty
            TemplateField.Read_Only = False
            TemplateField.SectionType = "E"
            TemplateField.TabIndex = 20

            TemplateFields.Add(TemplateField)

            ' Tipo 
            TemplateField = New CLS_Template_Fields

            TemplateField.Coord_X = 5
            TemplateField.Coord_Y = 125
            TemplateField.Description = "Tipo"
            TemplateField.FieldName = "VariableType"
            TemplateField.FieldType = "System.String"
            TemplateField.isMandatory = False
            TemplateField.Length = 50
            ' Only the type field sets Letter, to "W". All other fields use String.Empty.
            TemplateField.Letter = "W"
            TemplateField.Read_Only = False
            TemplateField.SectionType = "E"
            TemplateField.TabIndex = 24
            TemplateField.Width = 112

            TemplateFields.Add(TemplateField)

            ' Valor Alfanumérico 
            TemplateField = New CLS_Template_Fields

            TemplateField.Coord_X = 5
            TemplateField.Coord_Y = 145
            TemplateField.Description = "Valor Alfa"
            TemplateField.FieldName = "AlphanumValue"
            TemplateField.FieldType = "System.String"
            TemplateField.isMandatory = False
            TemplateField.Length = 50
            TemplateField.Letter = String.Empty
            TemplateField.Read_Only = False
            TemplateField.SectionType = "E"
            TemplateField.TabIndex = 28
            TemplateField.Width = 200

            TemplateFields.Add(TemplateField)

            ' Valor Numérico 
            TemplateField = New CLS_Template_Fields

            TemplateField.Coord_X = 5
            TemplateField.Coord_Y = 165
            TemplateField.Description = "Valor Numérico"
            TemplateField.FieldName = "NumeroValue"
            TemplateField.FieldType = "System.String"
            TemplateField.isMandatory = False
            TemplateField.Length = 255
            TemplateField.Letter = String.Empty
            TemplateField.Read_Only = False
            TemplateField.SectionType = "E"
            TemplateField.TabIndex = 32
            TemplateField.Width = 112

            TemplateFields.Add(TemplateField)

            Return TemplateFields

        Catch ex As Exception
            ' Logs to the console, then rethrows so the caller still receives the failure.
            Console.WriteLine(String.Format("Error [GetTemplateFieldStruct]. Msg:{0}", ex.Message))
            Throw ex
        End Try
    End Function

#End Region

End Class
End Namespace
