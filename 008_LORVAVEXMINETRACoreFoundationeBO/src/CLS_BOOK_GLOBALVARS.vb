Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess


    ''' <summary>
    ''' One global variable of a book (table BOOK_GLOBALVARS of the system database): a field of
    ''' the book whose value the book's processes share.
    ''' </summary>
    Public Class CLS_BOOK_GLOBALVARS

        Friend Shared ReadOnly Map As New CLS_EntityTable(Of CLS_BOOK_GLOBALVARS)("BOOK_GLOBALVARS")

        Public Property Id As Integer
        Public Property BOOK_Id As Integer
        Public Property Book_Field As String = String.Empty

        Private Shared ReadOnly Property SystemConnectionString As String
            Get
                Return LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString
            End Get
        End Property

        ''' <summary>The stored variables matching every value set on Probe.</summary>
        Public Shared Function findBy(ByVal Probe As CLS_BOOK_GLOBALVARS) As CLS_BOOK_GLOBALVARS()
            Return Map.FindBy(SystemConnectionString, Probe).ToArray()
        End Function

        Public Function insert() As Integer
            Id = Map.Insert(SystemConnectionString, Me)
            Return Id
        End Function

        Public Function Delete() As Integer
            Return Map.Delete(SystemConnectionString, Id)
        End Function

    End Class

