Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace Estuder.DataLayer
    ''' <summary>
    ''' One run session of a task list and its variables: creating it opens a session (table
    ''' SESS_HDR); the variables (SESS_VARS) live until closeSession.
    ''' </summary>
    Public Class CLS_SESS_VARS
        Private ReadOnly _SessionId As Integer
        Private ReadOnly _ConnectionString As String

        Public Sub New()
            _ConnectionString = DB.EstuderConnectionString()
            Dim User As String = If(LORVAVEX.EVRERA.GLOBAL.gUsuario Is Nothing, String.Empty, LORVAVEX.EVRERA.GLOBAL.gUsuario.Iniciales)
            _SessionId = DB.InsertIdentity("INSERT INTO SESS_HDR (Start_Date, Sess_User, Closed) VALUES (@Date, @User, 0)", _ConnectionString,
                                           DB.P("@Date", Now), DB.P("@User", User))
        End Sub

        ''' <summary>Opens session SessionId when it exists and is not closed; otherwise the session id is 0.</summary>
        Public Sub New(ByVal SessionId As Integer)
            _ConnectionString = DB.EstuderConnectionString()
            Dim Row As DataRow = DB.FirstRow("SELECT Sess_Id FROM SESS_HDR WHERE Sess_Id = @Session AND Closed = 0", _ConnectionString, DB.P("@Session", SessionId))
            _SessionId = If(Row Is Nothing, 0, SessionId)
        End Sub

        Public Function getSessionId() As Integer
            Return _SessionId
        End Function

        ''' <summary>Sets the variable, replacing any value it had in this session.</summary>
        Public Sub putVar(ByVal Name As String, ByVal Value As Object)
            DB.Exec("DELETE FROM SESS_VARS WHERE Sess_Id = @Session AND Var_Name = @Name", _ConnectionString, DB.P("@Session", _SessionId), DB.P("@Name", Name))
            DB.Exec("INSERT INTO SESS_VARS (Sess_Id, Var_Name, Var_Value) VALUES (@Session, @Name, @Value)", _ConnectionString,
                    DB.P("@Session", _SessionId), DB.P("@Name", Name), DB.P("@Value", If(Value Is Nothing, Nothing, CStr(Value))))
        End Sub

        ''' <summary>The variable's value; Found tells whether the session has it (an empty text when not).</summary>
        Public Function getVar(ByVal Name As String, ByRef Found As Boolean) As String
            Dim Row As DataRow = DB.FirstRow("SELECT Var_Value FROM SESS_VARS WHERE Sess_Id = @Session AND Var_Name = @Name", _ConnectionString,
                                             DB.P("@Session", _SessionId), DB.P("@Name", Name))
            Found = Row IsNot Nothing
            Return If(Row Is Nothing, String.Empty, DB.Str(Row, "Var_Value"))
        End Function

        ''' <summary>Drops the session's variables and marks it closed.</summary>
        Public Sub closeSession()
            DB.Exec("DELETE FROM SESS_VARS WHERE Sess_Id = @Session", _ConnectionString, DB.P("@Session", _SessionId))
            DB.Exec("UPDATE SESS_HDR SET Closed = 1, End_Date = @Date WHERE Sess_Id = @Session", _ConnectionString, DB.P("@Date", Now), DB.P("@Session", _SessionId))
        End Sub
    End Class
End Namespace
