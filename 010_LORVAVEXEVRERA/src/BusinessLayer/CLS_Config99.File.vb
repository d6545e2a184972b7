Imports System.IO

Namespace BusinessLayer
    Partial Public Class CLS_Config99
        Public Const TableName As String = "Config99"

        <NonSerialized()> Private _Data As DataSet
        Private _ConfigFileName As String

        ''' <summary>
        ''' The XML file the configuration is kept in: beside the program, named after the client
        ''' (Config99.xml when it has no name), unless set.
        ''' </summary>
        Public Property ConfigFileName As String
            Get
                If String.IsNullOrEmpty(_ConfigFileName) Then
                    Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, If(String.IsNullOrEmpty(ClientName), TableName, ClientName) & ".xml")
                End If
                Return _ConfigFileName
            End Get
            Set(ByVal value As String)
                _ConfigFileName = value
            End Set
        End Property

        Private Shared ReadOnly Columns As String() = {"ClientName", "ProjectCode", "LicenseSerial", "Server", "Username", "Password", "DbPass", "DbSystem", "DbEstuder"}

        ''' <summary>Builds the DataSet the file holds (one table "Config99"), with the current values in its one row.</summary>
        Public Sub LoadXMLSchema()
            _Data = New DataSet("NewDataSet")
            Dim Table As DataTable = _Data.Tables.Add(TableName)
            For Each Column As String In Columns
                Table.Columns.Add(Column, GetType(String))
            Next
            Table.Rows.Add(Columns.Select(Function(c) CObj(CallByName(Me, c, CallType.Get))).ToArray())
        End Sub

        ''' <summary>Writes the configuration to ConfigFileName.</summary>
        Public Sub Save()
            If _Data Is Nothing Then LoadXMLSchema()
            _Data.WriteXml(ConfigFileName)
        End Sub

        ''' <summary>Reads the configuration from ConfigFileName; a missing file leaves the values as they are.</summary>
        Public Sub Read()
            If Not File.Exists(ConfigFileName) Then Return
            Dim Data As New DataSet()
            Data.ReadXml(ConfigFileName)
            If Not Data.Tables.Contains(TableName) OrElse Data.Tables(TableName).Rows.Count = 0 Then Return
            Dim Row As DataRow = Data.Tables(TableName).Rows(0)
            For Each Column As String In Columns
                If Row.Table.Columns.Contains(Column) AndAlso Not IsDBNull(Row(Column)) Then CallByName(Me, Column, CallType.Let, CStr(Row(Column)))
            Next
            _Data = Data
        End Sub
    End Class
End Namespace
