' Business layer for option type records, passing reads, lookups and writes to a CLS_EXEC02
' data-layer object. Either constructor creates that object, and the second also hands it a
' connection string. The ConnectionString property keeps its own copy and pushes each new value
' onto the data-layer object, so the getter returns only values set through the property. Save
' picks insert or update from the record's Id and wraps any failure in a new exception with a
' Spanish message.
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects


Namespace Estuder.BusinessLayer
Public Class CLS_OptionType

    ''' <summary>The option type of the programs a task list can run as a step.</summary>
    Public Const EXEC_PROGRAM As String = "EXEC_PROGRAM"

    Private cx As CLS_EXEC02
    Public Sub New()
        cx = New CLS_EXEC02
    End Sub

    Public Sub New(ConnectionString As String)
        cx = New CLS_EXEC02(ConnectionString)
    End Sub

    Private _connectionstring As String
    Public Property ConnectionString() As String
        Get
            Return _connectionstring
        End Get
        Set(ByVal value As String)
            _connectionstring = value
            If Not cx Is Nothing Then cx.ConnectionString = _connectionstring
        End Set
    End Property

    Public Function GetEntityObject(Id As Integer) As CLS_OptionTypeInfo
        Return cx.GetEntityObject(Id)
    End Function

    Public Function GetEntityObject(OptionType As String) As CLS_OptionTypeInfo
        Return cx.GetEntityObject(OptionType)
    End Function

    Public Function GetId(OptionType As String) As Integer
        Return cx.GetId(OptionType)
    End Function

    Public Function GetOptionTypeTable() As DataTable
        Return cx.GetOptionTypeTable
    End Function

    Public Function Save(ExeConfig As EntityObjects.CLS_OptionTypeInfo) As Integer
        Try
            If Not ExeConfig Is Nothing Then

                ' An Id of 0 marks a record not yet stored, so it is inserted; any other Id
                ' updates the existing row. The data layer's integer result is returned either
                ' way.
                If ExeConfig.Id = 0 Then
                    Return cx.Insert(ExeConfig)
                Else
                    Return cx.Update(ExeConfig)
                End If
            Else
                ' A null argument is also caught below, so callers get the wrapped message rather
                ' than this one alone.
                Throw New Exception("El objeto a guardar no puede ser nulo")
            End If
        Catch ex As Exception
            ' Only the original message text is carried over. For a null argument the result reads
            ' "Se generó una exepción en GuardarConfig: El objeto a guardar no puede ser nulo".
            Dim Message As String = String.Format("Se generó una exepción en GuardarConfig: {0}", ex.Message)
            Console.WriteLine(Message)
            Throw New Exception(Message)
        End Try
    End Function

    Public Function FindBy(ExeConfig As EntityObjects.CLS_OptionTypeInfo) As Generic.List(Of EntityObjects.CLS_OptionTypeInfo)
        Return cx.FindBy(ExeConfig)
    End Function


End Class

End Namespace
