' Business layer for the schedule activity-type catalog, a book whose entries carry an Id and a
' Name. All data access goes through one CLS_ScheduleActivityTypeDAL field, whose connection
' string is set through the ConnectionString property. CreateInitialCatalog seeds default types
' only when the help table is empty. Save validates the name before inserting or updating, and
' GetTemplateFieldStruct gives a one-field edit layout.
Imports CoreMinetra.Data
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.DataLayer.InternalBooks

Namespace eBook.BusinessLayer.InternalBooks
Public Class CLS_ScheduleActivityTypes : Inherits CLS_InternalBook
    Implements IInternalBook

#Region " Book Declarations "

    ''' <summary>
    ''' Constants backing BookName and BookDescription, so the book's identity is fixed at compile
    ''' time.
    ''' </summary>
    Public Const m_BookName As String = "TiposAct_Sistema"
    Public Const m_BookDescription As String = "Tipos de Actividades de la Agenda"
    Public Const m_FixedTableName As Boolean = True

#End Region

#Region " Base Class Overrides "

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

    ''' <summary>
    ''' One DAL instance per object, shared by ConnectionString, catalog seeding and every lookup
    ''' below.
    ''' </summary>
    Dim DALObject As New CLS_ScheduleActivityTypeDAL

    Property ConnectionString() As String Implements IInternalBook.ConnectionString
        Get
            Return DALObject.ConnectionString
        End Get
        Set(ByVal value As String)
            DALObject.ConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' Seeding runs only when GetSimpleHelpTable returns no table or no rows, so a catalog with any
    ''' row is left untouched. Each default name is inserted only if FindBy for that name returns
    ''' Nothing or an empty list, so a repeated call adds no duplicates. The inserts go straight to
    ''' the DAL and therefore skip ConfigurationIsValid.
    ''' </summary>
    Function CreateInitialCatalog() As Integer
        Try

            Dim dtSimpleTable As DataTable = DALObject.GetSimpleHelpTable
            If Not dtSimpleTable Is Nothing AndAlso dtSimpleTable.Rows.Count > 0 Then
                'Nothing to do
            Else
                Dim _ActivityTypeInfo As New CLS_ScheduleActivityTypeInfo
                _ActivityTypeInfo.Name = "Generica"
                ' FindBy is given an object with only Name set, so the match rests on the name.
                Dim _ResultSet As List(Of CLS_ScheduleActivityTypeInfo) = DALObject.FindBy(_ActivityTypeInfo)
                If _ResultSet Is Nothing OrElse _ResultSet.Count = 0 Then
                    Call DALObject.Insert(_ActivityTypeInfo)
                End If

                _ActivityTypeInfo = New CLS_ScheduleActivityTypeInfo
                _ActivityTypeInfo.Name = "Importacion"
                _ResultSet = DALObject.FindBy(_ActivityTypeInfo)
                If _ResultSet Is Nothing OrElse _ResultSet.Count = 0 Then
                    Call DALObject.Insert(_ActivityTypeInfo)
                End If

                _ActivityTypeInfo = New CLS_ScheduleActivityTypeInfo
                _ActivityTypeInfo.Name = "Exportacion"
                _ResultSet = DALObject.FindBy(_ActivityTypeInfo)
                If _ResultSet Is Nothing OrElse _ResultSet.Count = 0 Then
                    Call DALObject.Insert(_ActivityTypeInfo)
                End If

                _ActivityTypeInfo = New CLS_ScheduleActivityTypeInfo
                _ActivityTypeInfo.Name = "Logistica"
                _ResultSet = DALObject.FindBy(_ActivityTypeInfo)
                If _ResultSet Is Nothing OrElse _ResultSet.Count = 0 Then
                    Call DALObject.Insert(_ActivityTypeInfo)
                End If

                _ActivityTypeInfo = New CLS_ScheduleActivityTypeInfo
                _ActivityTypeInfo.Name = ""
                _ResultSet = DALObject.FindBy(_ActivityTypeInfo)
                If _ResultSet Is Nothing OrElse _ResultSet.Count = 0 Then
                    Call DALObject.Insert(_ActivityTypeInfo)
                End If

            End If
        Catch ex As Exception
            Console.WriteLine("[CreateInitialCatalog] ERROR. Msg:" & ex.Message)
            Throw ex
        End Try
    End Function

#End Region

    Function GetSimpleHelpTable() As DataTable
        Return DALObject.GetSimpleHelpTable()
    End Function

    Function GetActivityType(ByVal Id As Integer) As CLS_ScheduleActivityTypeInfo
        Return DALObject.GetActivityType(Id)
    End Function

    Function FindBy(ByVal ActivityTypeInfo As CLS_ScheduleActivityTypeInfo) As List(Of CLS_ScheduleActivityTypeInfo)
        Return DALObject.FindBy(ActivityTypeInfo)
    End Function

    ''' <summary>
    ''' Id 0 means a new record, and the result is whatever DAL Insert returns. Otherwise the Update
    ''' result is not checked and the existing Id is returned. Invalid input throws from
    ''' ConfigurationIsValid before any DAL call.
    ''' </summary>
    Function Save(ByVal ActivityTypeInfo As CLS_ScheduleActivityTypeInfo) As Integer
        If ConfigurationIsValid(ActivityTypeInfo) Then
            If ActivityTypeInfo.Id = 0 Then
                Save = DALObject.Insert(ActivityTypeInfo)
            Else
                DALObject.Update(ActivityTypeInfo)
                Save = ActivityTypeInfo.Id
            End If
        End If
    End Function

    ''' <summary>
    ''' Requires a non-null object and a Name that is neither Nothing nor empty. It throws instead
    ''' of ever returning False.
    ''' </summary>
    Function ConfigurationIsValid(ByVal ActivityTypeInfo As CLS_ScheduleActivityTypeInfo) As Boolean
        If ActivityTypeInfo Is Nothing Then
            Throw New Exception("El objeto a salvar no ha sido creado/instanciado.")
        End If

        If String.IsNullOrEmpty(ActivityTypeInfo.Name) Then
            Throw New Exception("Debe de especificar un nombre.")
        End If

        Return True
    End Function

    ReadOnly Property Version() As String Implements IInternalBook.Version
        Get
            Return "5.1"
        End Get
    End Property

    ReadOnly Property FixedHeaderTable() As Boolean Implements IInternalBook.FixedHeaderTable
        Get
            Return m_FixedTableName
        End Get
    End Property

    ''' <summary>
    ''' A single mandatory, read-only Name field at position 5,5, with length 1000 and the first tab
    ''' stop.
    ''' </summary>
    Function GetTemplateFieldStruct() As CLS_Template_Field_Collection Implements IInternalBook.GetTemplateFieldStruct
        Dim TemplateFields As CLS_Template_Field_Collection = Nothing
        Try

            TemplateFields = New CLS_Template_Field_Collection

            Dim TemplateField As New CLS_Template_Fields

            TemplateField.Coord_X = 5
            TemplateField.Coord_Y = 5
            TemplateField.Description = "Nombre"
            TemplateField.FieldName = "Name"
            TemplateField.FieldType = "System.String"
            TemplateField.isMandatory = True
            TemplateField.Length = 1000
            TemplateField.Letter = String.Empty
            TemplateField.Read_Only = True
            TemplateField.SectionType = "E"
            TemplateField.TabIndex = 0

            TemplateFields.Add(TemplateField)

            Return TemplateFields
        Catch ex As Exception
            ' Logs the message, then rethrows so the caller still receives the failure.
            Console.WriteLine("GetTemplateFieldStruct ERROR. Msg:" & ex.Message)
            Throw ex
        End Try
    End Function

End Class
End Namespace
