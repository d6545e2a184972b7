Imports System.IO
Imports System.Threading
Imports System.Xml.Serialization
Imports LORVAVEX.EVRERA.BackgroundTask
Imports LORVAVEX.MINETRA.xBook.WSConsultaCiudadano

''' <summary>The jobs of the parts that need no server: 001, 005, 009 and 010's background task (and 001's SqlStore on the SQL stand-in).</summary>
Public Class StandalonePartsTests

    ''' <summary>
    ''' Checks ciudadano in two ways: each property assignment raises one PropertyChanged, and an
    ''' XmlSerializer round trip brings back the set values while leaving an unset property Nothing.
    ''' </summary>
    <Fact>
    Public Sub Ciudadano_RoundTripsThroughXmlSerializer_AndRaisesPropertyChanged()
        Dim person As New ciudadano()
        Dim raised As New List(Of String)
        ' Each notification adds its property name to the list, so two setters must give exactly
        ' two entries; a missing or extra notification breaks the count.
        AddHandler person.PropertyChanged, Sub(sender, e) raised.Add(e.PropertyName)
        person.Acta = "123"
        person.AnioInscripcion = "1990"
        Assert.Equal(2, raised.Count)

        Dim serializer As New XmlSerializer(GetType(ciudadano))
        Dim text As New StringWriter()
        serializer.Serialize(text, person)
        ' The object is read back from the serialized text, so the assertions below check a newly
        ' built instance and not the original.
        Dim back As ciudadano = CType(serializer.Deserialize(New StringReader(text.ToString())), ciudadano)
        Assert.Equal("123", back.Acta)
        Assert.Equal("1990", back.AnioInscripcion)
        ' ActaDefuncion was never assigned, so the round trip must leave it Nothing rather than
        ' turn it into an empty string.
        Assert.Null(back.ActaDefuncion)
    End Sub

    ''' <summary>
    ''' For "a;b;;c" both tokenizers must return a, b, an empty token for the doubled delimiter, c,
    ''' and then an empty string once the text is used up.
    ''' </summary>
    <Fact>
    Public Sub Tokenizers_Of001And009_SplitOnTheDelimiterAndEndWithEmpty()
        ' Both parts declare a global StringTokenizer, so each is taken from its own assembly.
        For Each assemblyName As String In {"Part001", "Part009"}
            ' The type is found by an assembly-qualified name, and throwOnError True makes a
            ' missing class fail the test. The instance is held As Object, so the calls below are
            ' late-bound.
            Dim tokenizer As Object = Activator.CreateInstance(Type.GetType("StringTokenizer, " & assemblyName, True))
            ' The two classes name the text setter differently, SetSource in Part001 and SetText
            ' in Part009. The steps after this are the same for both.
            If assemblyName = "Part001" Then tokenizer.SetSource("a;b;;c") Else tokenizer.SetText("a;b;;c")
            tokenizer.SetDelimiter(";")
            Assert.Equal("a", tokenizer.NextToken())
            Assert.Equal("b", tokenizer.NextToken())
            Assert.Equal("", tokenizer.NextToken())
            Assert.Equal("c", tokenizer.NextToken())
            Assert.Equal("", tokenizer.NextToken())
        Next
    End Sub

    <Fact>
    Public Sub BackgroundTask_RunsOffTheCallingThread_AndReportsProgressAndResult()
        Dim task As New CLS_BackgroundCallBack()
        Dim responses As New List(Of CLS_BackgroundResponseInfo)
        ' The handler sets this event when a response with IsProcessing False arrives, so the test
        ' thread can wait for the end without polling.
        Dim finished As New ManualResetEventSlim()
        AddHandler task.GralCallBack, Sub(sender, e)
                                          ' The handler can run on the worker thread while the
                                          ' test thread reads the list, so both adding to it and
                                          ' reading it happen under a lock on the list.
                                          SyncLock responses
                                              responses.Add(e.Response)
                                          End SyncLock
                                          If Not e.Response.IsProcessing Then finished.Set()
                                      End Sub
        Dim callerThread As Integer = Thread.CurrentThread.ManagedThreadId
        ' The worker id starts as the caller's id, so the inequality check also fails if the
        ' thread body never ran.
        Dim workerThread As Integer = callerThread
        task.RunMethod(New Thread(Sub()
                                      workerThread = Thread.CurrentThread.ManagedThreadId
                                      task.FireEvent(New CLS_BackgroundResponseInfo() With {.IsProcessing = True, .IntValue = 50, .MssgGral = "half"})
                                      task.FireEvent(New CLS_BackgroundResponseInfo() With {.IsProcessing = False, .IntValue = 100, .StrValue = "done"})
                                  End Sub))
        ' The wait is limited to 5000 ms, so a task that never sends its final response fails the
        ' test instead of hanging it.
        Assert.True(finished.Wait(5000))
        Assert.NotEqual(callerThread, workerThread)
        SyncLock responses
            ' Contains does not check order, so the two responses may arrive in either order.
            Assert.Contains(responses, Function(r) r.IsProcessing AndAlso r.IntValue = 50)
            Assert.Contains(responses, Function(r) Not r.IsProcessing AndAlso r.StrValue = "done")
        End SyncLock
    End Sub

    <Fact>
    Public Sub SqlStore_LoadConfiguration_WithAMissingFile_ReportsNotLoaded()
        ' A file named after a new GUID does not exist, so LoadConfiguration must fail without
        ' throwing. IsLoaded is then False and GetLastError holds a message.
        Dim store As New SqlStore(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xml"))
        store.LoadConfiguration()
        Assert.False(store.IsLoaded())
        Assert.False(String.IsNullOrEmpty(store.GetLastError()))
    End Sub

    <Fact>
    Public Sub SqlStore_ConfigureAdapter_OnAKeyedTableOfTheSqlStandIn_BuildsCommandsThatInsertUpdateAndDelete()
        ' The final check expects nueva to be the only row, so the table must be empty after the
        ' script has run.
        Dim database As String = TestDatabase.Create("003_LORVAVEXMINETRACoreFoundation/src/Database/System.sql", "Estuder")
        Dim store As New SqlStore(Path.GetTempFileName())
        Using connection As New SqlClient.SqlConnection(database)
            store.ConfigureAdapter("SELECT Id, CreationDate, LogType, Message, SentAttempt FROM BitacoraEstadisticas", connection)
            Assert.True(store.IsLoaded(), store.GetLastError())
            Dim table As New DataTable()
            store.GetAdapter().Fill(table)
            ' Id is left DBNull, so its value has to come from the database on insert.
            table.Rows.Add(DBNull.Value, Today, 1, "nueva", 0)
            table.Rows.Add(DBNull.Value, Today, 2, "borrada", 0)
            store.GetAdapter().Update(table)
            ' The table is cleared and refilled, so the edit and the delete below act on rows read
            ' back with their stored Ids, not on the rows added locally.
            table.Clear()
            store.GetAdapter().Fill(table)
            ' Raising SentAttempt from 0 to 1 is an update, and removing borrada is a delete; a
            ' single Update call must send both.
            table.Select("Message = 'nueva'").Single()("SentAttempt") = 1
            table.Select("Message = 'borrada'").Single().Delete()
            store.GetAdapter().Update(table)
            table.Clear()
            store.GetAdapter().Fill(table)
            ' After both round trips only nueva remains, with SentAttempt 1, which joins to
            ' "nueva:1".
            Assert.Equal("nueva:1", String.Join(",", table.AsEnumerable().Select(Function(Row) Row("Message") & ":" & Row("SentAttempt"))))
        End Using
    End Sub

End Class
