' Builds a SQL Server connection from the first row of one table in an XML configuration file, and
' prepares a SqlDataAdapter whose update, insert and delete commands come from a
' SqlCommandBuilder. The file path is fixed in the constructor. LoadConfiguration and
' InitializeAdapter each parse that file from scratch, while ConfigureAdapter takes a connection
' from the caller. No method throws. Each sets the loaded flag and, on failure, stores a message
' for GetLastError, so a caller checks IsLoaded after each call before using GetConnection or
' GetAdapter.
Option Explicit On
Imports System.Data.SqlClient
Imports System.IO

Public NotInheritable Class SqlStore

#Region "Variables miembro"

    ''' <summary>
    ''' The three setup methods share this flag, so it only reflects whichever of them ran last.
    ''' </summary>
    Dim loaded As Boolean
    Dim lastError As String
    Dim configFile As String
    Dim dbConnection As SqlConnection
    Dim dataAdapter As SqlDataAdapter
    Dim commandBuilder As SqlCommandBuilder
    Dim sqlCommand As SqlCommand

#End Region

#Region "Constructores"

    Public Sub New(ByVal configPath As String)

        sqlCommand = New SqlCommand()
        configFile = configPath

    End Sub


#End Region

#Region "Propiedades publicas"

    Public Function GetConnection() As SqlConnection
        Return dbConnection
    End Function

    Public Function GetAdapter() As SqlDataAdapter
        Return dataAdapter
    End Function

    Public Function IsLoaded() As Boolean
        Return loaded
    End Function

    Public Function GetLastError() As String
        Return lastError
    End Function

    Public Function GetCommand() As SqlCommand
        Return sqlCommand
    End Function

#End Region

#Region "Metodos "


    Public Sub LoadConfiguration()

        ' Configure la conexión a la base de datos que utilizara.
        Try

            Dim configData As DataSet

            ' Reset first, so any failure below leaves the flag False even after an earlier
            ' success.
            loaded = False
            ' A missing file is reported through lastError without an exception being raised.
            If Not New FileInfo(configFile).Exists Then
                loaded = False
                lastError = ResourceStrings.a(1215052448)

            Else

                configData = New DataSet(ResourceStrings.a(1215052329))
                configData.ReadXml(configFile)

                ' The string joins fixed resource fragments with four columns of row 0 of one
                ' configuration table, one of them passed through Decodifica_. A missing table or
                ' a table with no rows throws here and is caught below.
                dbConnection = New SqlConnection(ResourceStrings.a(1215052320) & configData.Tables.Item(ResourceStrings.a(1215052342)).Rows(0).Item(ResourceStrings.a(1215052293)) & ResourceStrings.a(1215052314) & configData.Tables.Item(ResourceStrings.a(1215052342)).Rows(0).Item(ResourceStrings.a(1215052398)) & ResourceStrings.a(1215052412) & LORVAVEX.EVRERA.Funciones.Decodifica_(CStr(configData.Tables.Item(ResourceStrings.a(1215052342)).Rows(0).Item(ResourceStrings.a(1215052400)))) & ResourceStrings.a(1215052353) & configData.Tables.Item(ResourceStrings.a(1215052342)).Rows(0).Item(ResourceStrings.a(1215052368)))
                ' Opening and closing at once only checks that the server accepts the settings.
                ' The connection is left closed, and a data adapter opens it itself when it fills.
                dbConnection.Open()
                dbConnection.Close()
                loaded = True
            End If

        Catch ex As Exception
            loaded = False
            lastError = ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Uses a connection supplied by the caller instead of reading the file, for example the one
    ''' GetConnection returns after LoadConfiguration.
    ''' </summary>
    Public Sub ConfigureAdapter(ByVal selectText As String, ByVal connection As SqlConnection)

        Try

            dataAdapter = New SqlDataAdapter(selectText, connection)
            commandBuilder = New SqlCommandBuilder(dataAdapter)
            ' The builder reads the select's schema through the connection, so a select over
            ' several tables or without a key column makes these calls throw, leaving loaded
            ' False.
            dataAdapter.UpdateCommand = commandBuilder.GetUpdateCommand()
            dataAdapter.InsertCommand = commandBuilder.GetInsertCommand()
            dataAdapter.DeleteCommand = commandBuilder.GetDeleteCommand()
            loaded = True

        Catch ex As Exception
            loaded = False
            lastError = ex.Message
        End Try

    End Sub

    Public Sub InitializeAdapter(ByVal selectText As String)

        Dim connection As SqlConnection
        Dim configData As DataSet

        Try

            loaded = False
            If Not New FileInfo(configFile).Exists Then
                loaded = False
                lastError = ResourceStrings.a(1215052448)

            Else

                configData = New DataSet(ResourceStrings.a(1215052329))
                configData.ReadXml(configFile)

                ' Same connection string as LoadConfiguration, but it is kept local and not
                ' test-opened, so bad settings surface when the command builder first reaches the
                ' server.
                connection = New SqlConnection(ResourceStrings.a(1215052320) & configData.Tables.Item(ResourceStrings.a(1215052342)).Rows(0).Item(ResourceStrings.a(1215052293)) & ResourceStrings.a(1215052314) & configData.Tables.Item(ResourceStrings.a(1215052342)).Rows(0).Item(ResourceStrings.a(1215052398)) & ResourceStrings.a(1215052412) & LORVAVEX.EVRERA.Funciones.Decodifica_(CStr(configData.Tables.Item(ResourceStrings.a(1215052342)).Rows(0).Item(ResourceStrings.a(1215052400)))) & ResourceStrings.a(1215052353) & configData.Tables.Item(ResourceStrings.a(1215052342)).Rows(0).Item(ResourceStrings.a(1215052368)))
                dataAdapter = New SqlDataAdapter(selectText, connection)
                commandBuilder = New SqlCommandBuilder(dataAdapter)
                dataAdapter.UpdateCommand = commandBuilder.GetUpdateCommand()
                dataAdapter.InsertCommand = commandBuilder.GetInsertCommand()
                dataAdapter.DeleteCommand = commandBuilder.GetDeleteCommand()
                loaded = True
            End If

        Catch ex As Exception
            loaded = False
            lastError = ex.Message
        End Try

    End Sub


#End Region

End Class
