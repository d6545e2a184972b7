' Runs a caller-supplied Thread as a background thread and carries its progress reports back as
' the GralCallBack event. The worker fills a CLS_BackgroundResponseInfo and calls FireEvent, which
' posts the raise to the synchronization context captured when the callback object was built. That
' is normally the UI thread when the object is built there. Each raise wraps the info in a new
' CLS_BackgroundResponse. Cancelling is cooperative: CancelTask only sets a flag the worker must
' poll, while Abort stops the thread itself.
Imports System.ComponentModel
Imports System.Threading

Namespace BackgroundTask
    Public Class CLS_BackgroundCallBack
        ''' <summary>
        ''' Captured once in each constructor, so build the object on the thread that should receive
        ''' GralCallBack.
        ''' </summary>
        Public ReadOnly SyncContext As SynchronizationContext
        Sub New()
            SyncContext = AsyncOperationManager.SynchronizationContext
        End Sub
        ''' <summary>
        ''' _obj becomes the event sender in place of this instance.
        ''' </summary>
        Sub New(_obj As Object)
            Me.obj = _obj
            SyncContext = AsyncOperationManager.SynchronizationContext
        End Sub
        Public Event GralCallBack As EventHandler(Of CLS_BackgroundResponse)
        Public Property obj As Object
        Public Property ThreadToRun As Thread
        Private _cancellationPending As Boolean
        Public ReadOnly Property CancellationPending As Boolean
            Get
                Return _cancellationPending
            End Get
        End Property
        Private Sub OnGralCallBack(a As CLS_BackgroundResponse)
            ' Handlers get obj as sender when it is set, otherwise this callback object.
            RaiseEvent GralCallBack(If(obj, Me), a)
        End Sub
        Public Sub RunMethod()
            ' Reset on every run so that a cancel from an earlier run does not stop this one.
            _cancellationPending = False
            ' With no thread assigned, nothing starts and no event is ever fired.
            If ThreadToRun IsNot Nothing Then
                ' A background thread does not keep the process alive once its foreground threads
                ' end.
                ThreadToRun.IsBackground = True
                ThreadToRun.Start()
            End If
        End Sub
        Public Sub RunMethod(_ThreadToRun As Thread)
            ThreadToRun = _ThreadToRun
            RunMethod()
        End Sub
        Public Sub FireEvent(ResponseInfo As CLS_BackgroundResponseInfo)
            ' Post queues the raise and returns at once without waiting for handlers. ResponseInfo
            ' is captured by reference, so changes the worker makes after this call may be seen by
            ' handlers.
            SyncContext.Post(
                Sub()
                    OnGralCallBack(New CLS_BackgroundResponse(ResponseInfo))
                End Sub, Nothing)
        End Sub
        Public Sub CancelTask()
            ' Only sets the flag; the worker's own code must read CancellationPending and stop.
            _cancellationPending = True
        End Sub
        Public Sub Abort()
            ThreadToRun.Abort()
        End Sub
    End Class
    Public Class CLS_BackgroundResponse
        Private ReadOnly _Response As CLS_BackgroundResponseInfo
        Sub New(_Response As CLS_BackgroundResponseInfo)
            Me._Response = _Response
        End Sub
        Public ReadOnly Property Response As CLS_BackgroundResponseInfo
            Get
                Return _Response
            End Get
        End Property

        ''' <summary>
        ''' Steps a worker reports through CLS_BackgroundResponseInfo.StepCustom: Begin and End
        ''' frame the run, Abort ends it with its work done, False ends it on a cancel, and
        ''' MessageCustom carries a message in StrValue.
        ''' </summary>
        Public Enum eStepCustom
            Begin
            [End]
            Abort
            [False]
            MessageCustom
        End Enum
    End Class
    ''' <summary>
    ''' A single loosely typed carrier. The worker fills whichever slots the handler expects to
    ''' read, and the rest keep their defaults.
    ''' </summary>
    Public Class CLS_BackgroundResponseInfo
        Public Enum StepSQLType
            None
            Selecting
            Inserting
            Updating
            Deleting
        End Enum
        Public Property IsProcessing As Boolean = False
        Public Property MssgGral As String = String.Empty
        Public Property MssgDet As String = String.Empty
        Public Property MssgError As String = String.Empty
        Public Property [StrValue] As String = String.Empty
        Public Property [IntValue] As Integer = 0
        Public Property [DoubleValue] As Double = 0
        Public Property [DecimalValue] As Decimal = 0
        Public Property [BoolValue] As Boolean = False
        ''' <summary>
        ''' Each instance gets its own new empty table.
        ''' </summary>
        Public Property [TableValue] As New DataTable
        Public Property [StepSQL] As StepSQLType = StepSQLType.None
        ''' <summary>
        ''' Unlike the other string slots, this starts as Nothing rather than empty.
        ''' </summary>
        Public Property [StepCustom] As String
        Public Property [DictionaryPair] As DictionaryEntry = Nothing
        Public Property [DictionaryList] As List(Of DictionaryEntry) = Nothing
        Public Property [Obj] As Object = Nothing
        Public Property [ObjList] As List(Of Object) = Nothing
    End Class

End Namespace
