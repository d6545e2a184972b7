' Describes one special event tied to a book and a view. It records which eEventType moment the
' event belongs to, the xBookDelegateName to use, and its in and out parameter text. The shared
' GetAvailableEventTypesTable turns the eEventType members into a DataTable with one row per
' member. Every property reads or writes its field with no checks.
Namespace eBook.EntityObjects.InternalBooks
    Public Class BookSpecialEventInfo
#Region "BookSpecialEventInfo FieldNames"
        ''' <summary>
        ''' Each constant's value equals the name of its matching property. Id has no entry here.
        ''' </summary>
        Public Class FieldName
            Public Const BookId As String = "BookId"
            Public Const ViewId As String = "ViewId"
            Public Const EventTypeId As String = "EventTypeId"
            Public Const xBookDelegateName As String = "xBookDelegateName"
            Public Const InParameters As String = "InParameters"
            Public Const OutParameters As String = "OutParameters"
        End Class
#End Region

#Region "Event Type Enumeration"
        ''' <summary>
        ''' The values run from 0 to 4 with no gaps. GetAvailableEventTypesTable depends on this so
        ''' that its auto-numbered Id column matches each member's value. A new member with a
        ''' skipped number would break that match.
        ''' </summary>
        Public Enum eEventType
            Ninguno = 0
            AlCrearDocumentoNuevo = 1
            AlSeleccionarDocumentoExistente = 2
            AlIntentarGuardarDocumento = 3
            DespuesDeGuardarDocumento = 4
        End Enum

#End Region

#Region "BookSpecialEventInfo Fields"
        ''' <summary>
        ''' OutParameters and InParameters are auto-implemented, so unlike the other values they
        ''' have no Protected field that a subclass can reach.
        ''' </summary>
        Property OutParameters As String
        Property InParameters As String
        Protected m_Id As Long
        Protected m_BookId As Integer
        Protected m_ViewId As Integer
        Protected m_EventTypeId As eEventType
        Protected m_xBookDelegateName As String

#End Region

#Region "Properties"
        Public Property Id() As Long
            Get
                Return Me.m_Id
            End Get
            Set(ByVal Value As Long)
                m_Id = Value
            End Set
        End Property
        Public Property BookId() As Integer
            Get
                Return Me.m_BookId
            End Get
            Set(ByVal Value As Integer)
                m_BookId = Value
            End Set
        End Property
        Public Property ViewId() As Integer
            Get
                Return Me.m_ViewId
            End Get
            Set(ByVal Value As Integer)
                m_ViewId = Value
            End Set
        End Property
        Public Property EventTypeId() As eEventType
            Get
                Return Me.m_EventTypeId
            End Get
            Set(ByVal Value As eEventType)
                m_EventTypeId = Value
            End Set
        End Property

        Public Property xBookDelegateName() As String
            Get
                Return Me.m_xBookDelegateName
            End Get
            Set(ByVal Value As String)
                m_xBookDelegateName = Value
            End Set
        End Property


        Public Shared Function GetAvailableEventTypesTable() As DataTable
            Try
                Dim iEventTypeTable As DataTable
                iEventTypeTable = New DataTable("EventTypeTable")

                With iEventTypeTable
                    ' AutoIncrement uses the default seed 0 and step 1, so rows are numbered 0, 1,
                    ' 2 in the order they are added. For example, Ninguno gets 0 and
                    ' DespuesDeGuardarDocumento gets 4.
                    .Columns.Add("Id", GetType(System.Int64))
                    .Columns(0).AutoIncrement = True

                    .Columns.Add(eLibConst.DatabaseFields.SpecialEvents.EventName, GetType(System.String))

                    ' GetValues returns the members sorted by their underlying value, so rows are
                    ' added in numeric order and the Id values stay aligned.
                    Dim iEnumValues As Array = System.Enum.GetValues(GetType(eEventType))
                    For Each iEnumValue As eEventType In iEnumValues
                        Dim iRow As DataRow = .NewRow
                        ' ToString gives the member name, so the column holds text such as
                        ' AlCrearDocumentoNuevo rather than the number.
                        iRow(eLibConst.DatabaseFields.SpecialEvents.EventName) = iEnumValue.ToString
                        .Rows.Add(iRow)
                    Next
                End With
                Return iEventTypeTable

            Catch ex As Exception
                ' Any failure is written to the console and rethrown as a plain Exception that
                ' holds only the message text. The original exception is not attached as
                ' InnerException.
                Dim iMessage As String = String.Format("UNABLE to * reconoce source document. {0}", ex.Message)
                Console.WriteLine(iMessage)
                Throw New System.Exception(iMessage)
            End Try
        End Function
#End Region

    End Class
End Namespace
