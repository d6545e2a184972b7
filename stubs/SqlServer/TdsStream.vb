' Stand-in for SQL Server: the TDS packet layer (MS-TDS 2.2.3) and the token stream that the
' server writes back (COLMETADATA, TABNAME, COLINFO, ROW, DONE, ERROR, ENVCHANGE, LOGINACK).
Imports System.IO
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Text

Namespace SqlServerStandIn

    ''' <summary>One client message: its packet type, the status of its first packet and the payload.</summary>
    Public Class TdsMessage
        Public PacketType As Byte
        Public Status As Byte
        Public Payload As Byte()
    End Class

    ''' <summary>Reads client messages (one or more packets up to end-of-message) and writes replies.</summary>
    Public Class TdsStream
        Private ReadOnly _stream As NetworkStream
        Public PacketSize As Integer = 4096

        Public Sub New(ByVal stream As NetworkStream)
            _stream = stream
        End Sub

        Private Function ReadExact(ByVal count As Integer) As Byte()
            Dim buffer(count - 1) As Byte
            Dim done As Integer = 0
            While done < count
                Dim n As Integer = _stream.Read(buffer, done, count - done)
                If n <= 0 Then Return Nothing
                done += n
            End While
            Return buffer
        End Function

        ''' <summary>The next whole message, or Nothing when the client has gone.</summary>
        Public Function ReadMessage() As TdsMessage
            Dim message As New TdsMessage()
            Dim body As New MemoryStream()
            Dim first As Boolean = True
            Do
                Dim header As Byte() = ReadExact(8)
                If header Is Nothing Then Return Nothing
                Dim length As Integer = (CInt(header(2)) << 8) Or header(3)
                Dim data As Byte() = ReadExact(length - 8)
                If data Is Nothing Then Return Nothing
                If first Then
                    message.PacketType = header(0)
                    message.Status = header(1)
                    first = False
                End If
                body.Write(data, 0, data.Length)
                If (header(1) And 1) = 1 Then Exit Do
            Loop
            message.Payload = body.ToArray()
            Return message
        End Function

        ''' <summary>Sends a reply as packets of type 4 (tabular result), the last one marked end-of-message.</summary>
        Public Sub WriteMessage(ByVal packetType As Byte, ByVal payload As Byte())
            Dim chunk As Integer = PacketSize - 8
            Dim offset As Integer = 0
            Dim packetId As Byte = 1
            Do
                Dim size As Integer = Math.Min(chunk, payload.Length - offset)
                Dim last As Boolean = offset + size >= payload.Length
                Dim packet(size + 7) As Byte
                packet(0) = packetType
                packet(1) = If(last, CByte(1), CByte(0))
                packet(2) = CByte((size + 8) >> 8)
                packet(3) = CByte((size + 8) And &HFF)
                ' Header bytes 4 and 5 stay zero, so every reply carries server process id 0. SQL
                ' Server puts the session's process id in these bytes.
                packet(6) = packetId
                Buffer.BlockCopy(payload, offset, packet, 8, size)
                _stream.Write(packet, 0, packet.Length)
                packetId = CByte((packetId + 1) And &HFF)
                offset += size
                If last Then Exit Do
            Loop
            _stream.Flush()
        End Sub
    End Class

    ''' <summary>Builds the token stream of one reply.</summary>
    Public Class TokenWriter
        Private ReadOnly _out As New MemoryStream()
        Private ReadOnly _w As BinaryWriter
        ' Latin1_General_CI_AS: LCID 1033, sort id 52.
        Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

        Public Sub New()
            _w = New BinaryWriter(_out)
        End Sub

        Public ReadOnly Property Length As Long
            Get
                Return _out.Length
            End Get
        End Property

        Public Function ToArray() As Byte()
            _w.Flush()
            Return _out.ToArray()
        End Function

        Public Sub Raw(ByVal data As Byte())
            _w.Write(data)
        End Sub

        Private Sub BVarChar(ByVal text As String)
            text = If(text, "")
            _w.Write(CByte(text.Length))
            _w.Write(Encoding.Unicode.GetBytes(text))
        End Sub

        Private Sub UsVarChar(ByVal text As String)
            text = If(text, "")
            _w.Write(CUShort(text.Length))
            _w.Write(Encoding.Unicode.GetBytes(text))
        End Sub

        ''' <summary>ENVCHANGE with text values (database 1, language 2, packet size 4).</summary>
        Public Sub EnvChange(ByVal type As Byte, ByVal newValue As String, ByVal oldValue As String)
            Dim body As New MemoryStream()
            Dim b As New BinaryWriter(body)
            b.Write(type)
            For Each v As String In {If(newValue, ""), If(oldValue, "")}
                b.Write(CByte(v.Length))
                b.Write(Encoding.Unicode.GetBytes(v))
            Next
            _w.Write(CByte(&HE3))
            _w.Write(CUShort(body.Length))
            _w.Write(body.ToArray())
        End Sub

        ''' <summary>ENVCHANGE with binary values (collation 7, transaction begin 8, commit 9, rollback 10).</summary>
        Public Sub EnvChangeBinary(ByVal type As Byte, ByVal newValue As Byte(), ByVal oldValue As Byte())
            newValue = If(newValue, New Byte() {})
            oldValue = If(oldValue, New Byte() {})
            _w.Write(CByte(&HE3))
            _w.Write(CUShort(3 + newValue.Length + oldValue.Length))
            _w.Write(type)
            _w.Write(CByte(newValue.Length))
            _w.Write(newValue)
            _w.Write(CByte(oldValue.Length))
            _w.Write(oldValue)
        End Sub

        Public Sub LoginAck(ByVal tdsVersion As UInteger)
            ' The program name, the interface byte and the version bytes 12, 0, 0, 0 are fixed
            ' whatever the client asked for. SQL Server reports its own product version in
            ' LOGINACK.
            Dim name As String = "Microsoft SQL Server"
            _w.Write(CByte(&HAD))
            _w.Write(CUShort(1 + 4 + 1 + name.Length * 2 + 4))
            _w.Write(CByte(1))
            _w.Write(CByte((tdsVersion >> 24) And &HFF))
            _w.Write(CByte((tdsVersion >> 16) And &HFF))
            _w.Write(CByte((tdsVersion >> 8) And &HFF))
            _w.Write(CByte(tdsVersion And &HFF))
            BVarChar(name)
            _w.Write(New Byte() {12, 0, 0, 0})
        End Sub

        Public Sub [Error](ByVal number As Integer, ByVal severity As Byte, ByVal message As String, ByVal database As String)
            Dim body As New MemoryStream()
            Dim b As New BinaryWriter(body)
            b.Write(number)
            b.Write(CByte(1))
            b.Write(severity)
            b.Write(CUShort(message.Length))
            b.Write(Encoding.Unicode.GetBytes(message))
            Dim server As String = "127.0.0.1"
            b.Write(CByte(server.Length))
            b.Write(Encoding.Unicode.GetBytes(server))
            b.Write(CByte(0))
            b.Write(1)
            _w.Write(CByte(&HAA))
            _w.Write(CUShort(body.Length))
            _w.Write(body.ToArray())
        End Sub

        Public Const DONE_MORE As UShort = &H1
        Public Const DONE_ERROR As UShort = &H2
        Public Const DONE_COUNT As UShort = &H10
        Public Const DONE_ATTN As UShort = &H20

        Public Sub Done(ByVal token As Byte, ByVal status As UShort, ByVal curCmd As UShort, ByVal count As Long)
            _w.Write(token)
            _w.Write(status)
            _w.Write(curCmd)
            _w.Write(count)
        End Sub

        Public Sub ReturnStatus(ByVal value As Integer)
            _w.Write(CByte(&H79))
            _w.Write(value)
        End Sub

        ''' <summary>COLMETADATA for the given columns.</summary>
        Public Sub ColumnMetadata(ByVal columns As IList(Of ResultColumn))
            _w.Write(CByte(&H81))
            _w.Write(CUShort(columns.Count))
            For Each c As ResultColumn In columns
                _w.Write(0UI)
                ' Every column is flagged nullable and updatable, and identity is the only flag
                ' taken from the column. SQL Server sets these flags from the column's definition.
                _w.Write(CUShort(&H1 Or &H8 Or If(c.Identity, &H10, 0)))
                Select Case c.Kind
                    Case ColumnKind.Int32, ColumnKind.Int64, ColumnKind.Int16, ColumnKind.Byte
                        _w.Write(CByte(&H26))
                        _w.Write(CByte(c.Size))
                    Case ColumnKind.Bit
                        _w.Write(CByte(&H68))
                        _w.Write(CByte(1))
                    Case ColumnKind.Float
                        _w.Write(CByte(&H6D))
                        _w.Write(CByte(8))
                    Case ColumnKind.Decimal
                        _w.Write(CByte(&H6A))
                        _w.Write(CByte(17))
                        ' Precision is always 38, so every decimal is sent in 17 bytes. SQL Server
                        ' sends the column's declared precision.
                        _w.Write(CByte(38))
                        _w.Write(CByte(c.Scale))
                    Case ColumnKind.DateTime
                        _w.Write(CByte(&H6F))
                        _w.Write(CByte(8))
                    Case ColumnKind.Guid
                        _w.Write(CByte(&H24))
                        _w.Write(CByte(16))
                    Case ColumnKind.Binary
                        _w.Write(CByte(&HA5))
                        _w.Write(&HFFFFUS)
                    Case Else
                        _w.Write(CByte(&HE7))
                        _w.Write(If(c.Size > 0, CUShort(c.Size * 2), &HFFFFUS))
                        ' Every text column gets this one fixed collation. SQL Server sends each
                        ' column's own collation.
                        _w.Write(Collation)
                End Select
                BVarChar(c.Name)
            Next
        End Sub

        ''' <summary>
        ''' TABNAME (the base tables, one-part names) and COLINFO (per column: its table's number, 0 for
        ''' an expression; key; the base column's name when it differs), sent after COLMETADATA in browse mode.
        ''' </summary>
        Public Sub BrowseInfo(ByVal columns As IList(Of ResultColumn), ByVal tables As IList(Of String))
            Dim names As New MemoryStream()
            For Each table As String In tables
                names.WriteByte(1)
                names.Write(BitConverter.GetBytes(CUShort(table.Length)), 0, 2)
                names.Write(Encoding.Unicode.GetBytes(table), 0, table.Length * 2)
            Next
            _w.Write(CByte(&HA4))
            _w.Write(CUShort(names.Length))
            _w.Write(names.ToArray())
            Dim info As New MemoryStream()
            For i As Integer = 0 To columns.Count - 1
                Dim c As ResultColumn = columns(i)
                Dim renamed As Boolean = c.TableNum > 0 AndAlso Not String.IsNullOrEmpty(c.BaseColumn) AndAlso c.BaseColumn <> c.Name
                info.WriteByte(CByte(i + 1))
                info.WriteByte(CByte(c.TableNum))
                info.WriteByte(CByte(If(c.TableNum = 0, &H4, 0) Or If(c.IsKey, &H8, 0) Or If(renamed, &H20, 0)))
                If renamed Then
                    info.WriteByte(CByte(c.BaseColumn.Length))
                    info.Write(Encoding.Unicode.GetBytes(c.BaseColumn), 0, c.BaseColumn.Length * 2)
                End If
            Next
            _w.Write(CByte(&HA5))
            _w.Write(CUShort(info.Length))
            _w.Write(info.ToArray())
        End Sub

        ''' <summary>One ROW token with the values already converted to each column's kind.</summary>
        Public Sub Row(ByVal columns As IList(Of ResultColumn), ByVal values As Object())
            _w.Write(CByte(&HD1))
            For i As Integer = 0 To columns.Count - 1
                Dim c As ResultColumn = columns(i)
                Dim v As Object = values(i)
                Dim isNull As Boolean = v Is Nothing OrElse TypeOf v Is DBNull
                Select Case c.Kind
                    Case ColumnKind.Int32, ColumnKind.Int64, ColumnKind.Int16, ColumnKind.Byte
                        If isNull Then
                            _w.Write(CByte(0))
                        Else
                            _w.Write(CByte(c.Size))
                            Dim n As Long = Convert.ToInt64(v)
                            Select Case c.Size
                                Case 1 : _w.Write(CByte(n))
                                Case 2 : _w.Write(CShort(n))
                                Case 4 : _w.Write(CInt(n))
                                Case Else : _w.Write(n)
                            End Select
                        End If
                    Case ColumnKind.Bit
                        If isNull Then
                            _w.Write(CByte(0))
                        Else
                            _w.Write(CByte(1))
                            _w.Write(If(ToBoolean(v), CByte(1), CByte(0)))
                        End If
                    Case ColumnKind.Float
                        If isNull Then
                            _w.Write(CByte(0))
                        Else
                            _w.Write(CByte(8))
                            _w.Write(Convert.ToDouble(v, Globalization.CultureInfo.InvariantCulture))
                        End If
                    Case ColumnKind.Decimal
                        If isNull Then
                            _w.Write(CByte(0))
                        Else
                            Dim d As Decimal = Convert.ToDecimal(v, Globalization.CultureInfo.InvariantCulture)
                            Dim scaled As BigInteger = New BigInteger(Decimal.Truncate(Decimal.Round(d, c.Scale) * CDec(Math.Pow(10, c.Scale))))
                            _w.Write(CByte(17))
                            _w.Write(If(scaled.Sign < 0, CByte(0), CByte(1)))
                            Dim bytes As Byte() = BigInteger.Abs(scaled).ToByteArray()
                            Dim fixed(15) As Byte
                            Buffer.BlockCopy(bytes, 0, fixed, 0, Math.Min(16, bytes.Length))
                            _w.Write(fixed)
                        End If
                    Case ColumnKind.DateTime
                        If isNull Then
                            _w.Write(CByte(0))
                        Else
                            Dim dt As DateTime = ToDateTime(v)
                            Dim baseDate As New DateTime(1900, 1, 1)
                            _w.Write(CByte(8))
                            _w.Write(CInt((dt.Date - baseDate).TotalDays))
                            _w.Write(CUInt(Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3)))
                        End If
                    Case ColumnKind.Guid
                        If isNull Then
                            _w.Write(CByte(0))
                        Else
                            _w.Write(CByte(16))
                            _w.Write(If(TypeOf v Is Guid, DirectCast(v, Guid), New Guid(v.ToString())).ToByteArray())
                        End If
                    Case ColumnKind.Binary
                        If isNull Then
                            _w.Write(&HFFFFFFFFFFFFFFFFUL)
                        Else
                            Dim data As Byte() = If(TypeOf v Is Byte(), DirectCast(v, Byte()), Encoding.UTF8.GetBytes(v.ToString()))
                            Plp(data)
                        End If
                    Case Else
                        If isNull Then
                            If c.Size > 0 Then _w.Write(&HFFFFUS) Else _w.Write(&HFFFFFFFFFFFFFFFFUL)
                        Else
                            Dim data As Byte() = Encoding.Unicode.GetBytes(ToText(v))
                            If c.Size > 0 Then
                                _w.Write(CUShort(data.Length))
                                _w.Write(data)
                            Else
                                Plp(data)
                            End If
                        End If
                End Select
            Next
        End Sub

        Private Sub Plp(ByVal data As Byte())
            _w.Write(CULng(data.Length))
            If data.Length > 0 Then
                _w.Write(data.Length)
                _w.Write(data)
            End If
            _w.Write(0)
        End Sub

        Public Shared Function ToBoolean(ByVal v As Object) As Boolean
            If TypeOf v Is Boolean Then Return DirectCast(v, Boolean)
            If TypeOf v Is String Then
                Dim s As String = DirectCast(v, String).Trim()
                If s.Equals("true", StringComparison.OrdinalIgnoreCase) Then Return True
                If s.Equals("false", StringComparison.OrdinalIgnoreCase) Then Return False
                Return Convert.ToDouble(s, Globalization.CultureInfo.InvariantCulture) <> 0
            End If
            Return Convert.ToDouble(v, Globalization.CultureInfo.InvariantCulture) <> 0
        End Function

        Public Shared Function ToDateTime(ByVal v As Object) As DateTime
            If TypeOf v Is DateTime Then Return DirectCast(v, DateTime)
            Return DateTime.Parse(v.ToString(), Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Shared Function ToText(ByVal v As Object) As String
            If TypeOf v Is DateTime Then Return DirectCast(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss.fff", Globalization.CultureInfo.InvariantCulture)
            If TypeOf v Is Boolean Then Return If(DirectCast(v, Boolean), "1", "0")
            If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(DirectCast(v, Byte()))
            Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

    Public Enum ColumnKind
        Text
        Int32
        Int64
        Int16
        [Byte]
        Bit
        Float
        [Decimal]
        DateTime
        Guid
        Binary
    End Enum

    ''' <summary>A result column: its name, the TDS type it is sent as, and its size (bytes, or chars for text; 0 = max).</summary>
    Public Class ResultColumn
        Public Name As String
        Public Kind As ColumnKind
        Public Size As Integer
        Public Scale As Integer
        ' Browse mode: the base table's number in TABNAME (0 = expression), base column, key, identity.
        Public TableNum As Integer
        Public BaseColumn As String
        Public IsKey As Boolean
        Public Identity As Boolean
    End Class
End Namespace
