' Stand-in for SQL Server: reads the parameters of an RPC request (MS-TDS 2.2.6.6, TYPE_INFO and
' values) and chooses the TDS type of each result column.
Imports System.IO
Imports System.Text

Namespace SqlServerStandIn

    Public Module RpcParameters
        Private ReadOnly Latin1 As Encoding = Encoding.GetEncoding("iso-8859-1")

        Private Function ReadPlp(ByVal r As BinaryReader) As Byte()
            Dim total As ULong = r.ReadUInt64()
            If total = &HFFFFFFFFFFFFFFFFUL Then Return Nothing
            Dim ms As New MemoryStream()
            Do
                Dim chunk As Integer = r.ReadInt32()
                If chunk = 0 Then Exit Do
                ms.Write(r.ReadBytes(chunk), 0, chunk)
            Loop
            Return ms.ToArray()
        End Function

        Private Function LittleEndianInteger(ByVal bytes As Byte()) As Decimal
            Dim value As Decimal = 0
            For k As Integer = bytes.Length - 1 To 0 Step -1
                value = value * 256D + bytes(k)
            Next
            Return value
        End Function

        Private Function FixedLength(ByVal type As Byte) As Integer
            Select Case type
                Case &H30, &H32 : Return 1
                Case &H34 : Return 2
                Case &H38, &H3B, &H3A, &H7A : Return 4
                Case &H7F, &H3D, &H3E, &H3C : Return 8
                Case &H1F : Return 0
            End Select
            Return -1
        End Function

        ''' <summary>A fixed-width value of the given TDS type from its bytes.</summary>
        Private Function FixedValue(ByVal type As Byte, ByVal b As Byte()) As Object
            Select Case type
                Case &H30, &H26, &H34, &H38, &H7F
                    Select Case b.Length
                        Case 1 : Return CLng(b(0))
                        Case 2 : Return CLng(BitConverter.ToInt16(b, 0))
                        Case 4 : Return CLng(BitConverter.ToInt32(b, 0))
                        Case Else : Return BitConverter.ToInt64(b, 0)
                    End Select
                Case &H32, &H68 : Return b(0) <> 0
                Case &H3B, &H3E, &H6D
                    Return If(b.Length = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
                Case &H3C, &H7A, &H6E
                    If b.Length = 4 Then Return BitConverter.ToInt32(b, 0) / 10000D
                    Return (CLng(BitConverter.ToInt32(b, 0)) << 32 Or BitConverter.ToUInt32(b, 4)) / 10000D
                Case &H3A, &H3D, &H6F
                    If b.Length = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                    Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3))
            End Select
            Return Nothing
        End Function

        Private Function TimeOf(ByVal b As Byte(), ByVal count As Integer, ByVal scale As Integer) As TimeSpan
            Dim units As Long = 0
            For k As Integer = count - 1 To 0 Step -1
                units = units * 256 + b(k)
            Next
            Return TimeSpan.FromTicks(CLng(units * Math.Pow(10, 7 - scale)))
        End Function

        Private Function DateOf(ByVal b As Byte(), ByVal at As Integer) As DateTime
            Dim days As Integer = b(at) Or (CInt(b(at + 1)) << 8) Or (CInt(b(at + 2)) << 16)
            Return New DateTime(1, 1, 1).AddDays(days)
        End Function

        ''' <summary>One parameter: its name and its value (Nothing becomes DBNull).</summary>
        Public Function Read(ByVal r As BinaryReader) As KeyValuePair(Of String, Object)
            Dim name As String = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            ' The status byte, which carries the by-reference (output) flag, is read and dropped
            ' here, so every parameter is taken as an input value whatever its flags say.
            r.ReadByte()
            Dim type As Byte = r.ReadByte()
            Dim value As Object = Nothing
            Dim fixedLen As Integer = FixedLength(type)
            If fixedLen >= 0 Then
                value = If(fixedLen = 0, Nothing, FixedValue(type, r.ReadBytes(fixedLen)))
            Else
                Select Case type
                    Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                        r.ReadByte()
                        Dim length As Integer = r.ReadByte()
                        If length > 0 Then
                            Dim b As Byte() = r.ReadBytes(length)
                            value = If(type = &H24, CObj(New Guid(b)), FixedValue(type, b))
                        End If
                    Case &H6A, &H6C, &H37, &H3F
                        r.ReadByte()
                        ' The precision byte is discarded, so a value with more digits than its
                        ' declared precision is taken as it is, where SQL Server refuses it.
                        r.ReadByte()
                        Dim scale As Integer = r.ReadByte()
                        Dim length As Integer = r.ReadByte()
                        If length > 0 Then
                            Dim sign As Byte = r.ReadByte()
                            Dim magnitude As Decimal = LittleEndianInteger(r.ReadBytes(length - 1))
                            For k As Integer = 1 To scale
                                magnitude /= 10D
                            Next
                            value = If(sign = 0, -magnitude, magnitude)
                        End If
                    Case &H28
                        Dim length As Integer = r.ReadByte()
                        If length > 0 Then value = DateOf(r.ReadBytes(3), 0)
                    Case &H29, &H2A, &H2B
                        Dim scale As Integer = r.ReadByte()
                        Dim length As Integer = r.ReadByte()
                        If length > 0 Then
                            Dim b As Byte() = r.ReadBytes(length)
                            Dim timeBytes As Integer = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                            If type = &H29 Then
                                ' A time parameter becomes the text of a TimeSpan here, not a time
                                ' value as in SQL Server.
                                value = TimeOf(b, timeBytes, scale).ToString()
                            Else
                                ' For datetimeoffset the two offset bytes after the date are never
                                ' read, so the value keeps the UTC date and time that TDS carries
                                ' and loses its offset, which SQL Server keeps.
                                value = DateOf(b, timeBytes).Add(TimeOf(b, timeBytes, scale))
                            End If
                        End If
                    Case &HA7, &HAF, &HE7, &HEF, &HA5, &HAD
                        Dim maxLength As Integer = r.ReadUInt16()
                        Dim isText As Boolean = type <> &HA5 AndAlso type <> &HAD
                        ' The five collation bytes are skipped and non-Unicode text is always
                        ' decoded as Latin-1, whereas SQL Server uses the code page of the
                        ' parameter's collation.
                        If isText Then r.ReadBytes(5)
                        Dim data As Byte()
                        If maxLength = &HFFFF Then
                            data = ReadPlp(r)
                        Else
                            Dim length As Integer = r.ReadUInt16()
                            data = If(length = &HFFFF, Nothing, r.ReadBytes(length))
                        End If
                        If data IsNot Nothing Then
                            If Not isText Then
                                value = data
                            ElseIf type = &HE7 OrElse type = &HEF Then
                                value = Encoding.Unicode.GetString(data)
                            Else
                                value = Latin1.GetString(data)
                            End If
                        End If
                    Case &H22, &H23, &H63
                        r.ReadInt32()
                        If type <> &H22 Then r.ReadBytes(5)
                        Dim length As Integer = r.ReadInt32()
                        If length <> -1 Then
                            Dim data As Byte() = r.ReadBytes(length)
                            value = If(type = &H22, CObj(data), If(type = &H63, Encoding.Unicode.GetString(data), Latin1.GetString(data)))
                        End If
                    Case &HF1
                        If r.ReadByte() = 1 Then
                            ' The schema collection of typed XML is skipped, so the value is never
                            ' checked against it as SQL Server checks it.
                            r.ReadBytes(r.ReadByte() * 2)
                            r.ReadBytes(r.ReadByte() * 2)
                            r.ReadBytes(r.ReadUInt16() * 2)
                        End If
                        Dim data As Byte() = ReadPlp(r)
                        If data IsNot Nothing Then value = Encoding.Unicode.GetString(data)
                    Case Else
                        ' Types not listed here, such as sql_variant and table-valued parameters,
                        ' are refused with an error in this stub, though SQL Server accepts them
                        ' as parameters.
                        Throw New SqlError(8009, String.Format("The parameter {0} has a data type (0x{1:X2}) that is not supported here.", name, type))
                End Select
            End If
            Return New KeyValuePair(Of String, Object)(name, If(value, DBNull.Value))
        End Function
    End Module

    ''' <summary>Chooses how a result column is sent: from its declared SQL type, else from its values.</summary>
    Public Module ResultTypes
        Private ReadOnly DateText As New Text.RegularExpressions.Regex("^\d{4}-\d{2}-\d{2} \d{2}:\d{2}:\d{2}(\.\d{1,7})?$")

        Public Function Column(ByVal name As String, ByVal declared As String, ByVal rows As List(Of Object()), ByVal index As Integer) As ResultColumn
            Dim c As New ResultColumn() With {.Name = name, .Kind = ColumnKind.Text, .Size = 4000}
            Dim decl As String = If(declared, "").Trim().ToUpperInvariant()
            Dim baseName As String = decl
            Dim args As String() = {}
            If decl.Contains("(") Then
                baseName = decl.Substring(0, decl.IndexOf("("c)).Trim()
                args = decl.Substring(decl.IndexOf("("c) + 1).TrimEnd(")"c).Split(","c)
            End If
            Select Case baseName
                Case "INT", "INTEGER" : Return Sized(c, ColumnKind.Int32, 4, rows, index)
                Case "BIGINT" : Return Sized(c, ColumnKind.Int64, 8, rows, index)
                Case "SMALLINT" : Return Sized(c, ColumnKind.Int16, 2, rows, index)
                Case "TINYINT" : Return Sized(c, ColumnKind.Byte, 1, rows, index)
                Case "BIT", "BOOLEAN" : c.Kind = ColumnKind.Bit
                Case "DECIMAL", "NUMERIC", "MONEY", "SMALLMONEY"
                    c.Kind = ColumnKind.Decimal
                    ' MONEY and SMALLMONEY columns go out as the decimal kind with scale 4, where
                    ' SQL Server sends them as its money types.
                    c.Scale = If(args.Length > 1, CInt(Val(args(1))), If(baseName.EndsWith("MONEY"), 4, If(args.Length = 1, 0, ScaleOf(rows, index))))
                Case "FLOAT", "REAL", "DOUBLE" : c.Kind = ColumnKind.Float
                ' Every date and time type, DATE and DATETIMEOFFSET included, goes out as the one
                ' DateTime kind, where SQL Server sends each as its own type.
                Case "DATETIME", "DATE", "SMALLDATETIME", "DATETIME2", "DATETIMEOFFSET" : c.Kind = ColumnKind.DateTime
                Case "CHAR", "VARCHAR", "NCHAR", "NVARCHAR", "TEXT", "NTEXT", "XML", "SYSNAME"
                    Dim size As Integer = If(args.Length > 0, CInt(Val(args(0))), 0)
                    c.Size = If(size > 0 AndAlso size <= 4000 AndAlso Not baseName.EndsWith("TEXT"), size, 0)
                    If c.Size > 0 AndAlso rows.Any(Function(v) Not IsDBNull(v(index)) AndAlso TokenWriter.ToText(v(index)).Length > c.Size) Then c.Size = 0
                Case "VARBINARY", "BINARY", "IMAGE", "BLOB", "TIMESTAMP", "ROWVERSION" : c.Kind = ColumnKind.Binary
                Case "UNIQUEIDENTIFIER" : c.Kind = ColumnKind.Guid
                Case Else
                    Return Inferred(c, rows, index)
            End Select
            Return c
        End Function

        Private Function Sized(ByVal c As ResultColumn, ByVal kind As ColumnKind, ByVal size As Integer, ByVal rows As List(Of Object()), ByVal index As Integer) As ResultColumn
            c.Kind = kind
            c.Size = size
            ' A value that does not fit the declared width (SQLite keeps any integer) goes as bigint.
            For Each v As Object() In rows
                If IsDBNull(v(index)) OrElse v(index) Is Nothing Then Continue For
                Dim n As Long
                If Not Long.TryParse(Convert.ToString(v(index), Globalization.CultureInfo.InvariantCulture), n) Then
                    Return Inferred(c, rows, index)
                End If
                If size < 8 AndAlso (n > Integer.MaxValue OrElse n < Integer.MinValue) Then
                    c.Kind = ColumnKind.Int64
                    c.Size = 8
                End If
            Next
            Return c
        End Function

        Private Function ScaleOf(ByVal rows As List(Of Object()), ByVal index As Integer) As Integer
            Dim scale As Integer = 0
            For Each v As Object() In rows
                If IsDBNull(v(index)) OrElse v(index) Is Nothing Then Continue For
                Dim d As Decimal = Convert.ToDecimal(v(index), Globalization.CultureInfo.InvariantCulture)
                scale = Math.Max(scale, (Decimal.GetBits(d)(3) >> 16) And &HFF)
            Next
            Return Math.Min(scale, 10)
        End Function

        ''' <summary>An expression column: the type of its values (all null: int, as SQL Server gives for NULL).</summary>
        Private Function Inferred(ByVal c As ResultColumn, ByVal rows As List(Of Object()), ByVal index As Integer) As ResultColumn
            Dim kinds As New HashSet(Of Type)()
            For Each v As Object() In rows
                If Not IsDBNull(v(index)) AndAlso v(index) IsNot Nothing Then kinds.Add(v(index).GetType())
            Next
            c.Size = 4000
            c.Kind = ColumnKind.Text
            If kinds.Count = 0 Then
                c.Kind = ColumnKind.Int32
                c.Size = 4
            ElseIf kinds.Count = 1 Then
                Dim t As Type = kinds.First()
                If t Is GetType(Long) OrElse t Is GetType(Integer) OrElse t Is GetType(Short) OrElse t Is GetType(Byte) Then
                    Return Sized(c, ColumnKind.Int32, 4, rows, index)
                ElseIf t Is GetType(Double) OrElse t Is GetType(Single) Then
                    c.Kind = ColumnKind.Float
                ElseIf t Is GetType(Decimal) Then
                    c.Kind = ColumnKind.Decimal
                    c.Scale = ScaleOf(rows, index)
                ElseIf t Is GetType(Boolean) Then
                    c.Kind = ColumnKind.Bit
                ElseIf t Is GetType(DateTime) Then
                    c.Kind = ColumnKind.DateTime
                ElseIf t Is GetType(Byte()) Then
                    c.Kind = ColumnKind.Binary
                ElseIf t Is GetType(Guid) Then
                    c.Kind = ColumnKind.Guid
                End If
            ElseIf kinds.All(Function(t) t Is GetType(Long) OrElse t Is GetType(Double)) Then
                c.Kind = ColumnKind.Float
            End If
            ' Dates computed by SQLite (GETDATE(), or a date column inside an expression) come as text.
            If c.Kind = ColumnKind.Text AndAlso kinds.Count = 1 AndAlso rows.All(Function(v) IsDBNull(v(index)) OrElse DateText.IsMatch(TokenWriter.ToText(v(index)))) Then
                c.Kind = ColumnKind.DateTime
                Return c
            End If
            If c.Kind = ColumnKind.Text AndAlso rows.Any(Function(v) Not IsDBNull(v(index)) AndAlso TokenWriter.ToText(v(index)).Length > 4000) Then c.Size = 0
            Return c
        End Function
    End Module
End Namespace
