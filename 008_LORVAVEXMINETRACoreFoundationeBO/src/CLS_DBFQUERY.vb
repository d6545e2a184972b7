Imports System.IO
Imports System.Text


    ''' <summary>Reads dBase (.dbf) tables from a folder.</summary>
    Public NotInheritable Class CLS_DBFQUERY
        ''' <summary>
        ''' The private constructor means instances are never created; callers only use the Shared
        ''' QueryDBF.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' The rows of the table TableName (the file TableName.dbf in Path) that are not marked
        ''' deleted, with one column per field: C as text, N and F as decimal (text when it has no
        ''' digits), D as a date, L as a boolean.
        ''' </summary>
        Public Shared Function QueryDBF(ByVal TableName As String, ByVal Path As String) As DataTable
            ' TableName may carry its own extension; only a name without one gets .dbf appended.
            Dim file As String = IO.Path.Combine(Path, TableName)
            If Not IO.Path.HasExtension(file) Then file &= ".dbf"
            ' Code page 1252 is a single-byte encoding, so each byte is one character and the
            ' field lengths below are byte counts.
            Dim enc As Encoding = Encoding.GetEncoding(1252)
            Using br As New BinaryReader(IO.File.OpenRead(file))
                ' The 32-byte dBase header begins here. Its version byte and three date bytes are
                ' skipped, then come the record count, the header length and the record length,
                ' and 20 more bytes are skipped.
                br.ReadByte()
                br.ReadBytes(3)
                Dim rowCount As Integer = br.ReadInt32()
                Dim headerLength As Integer = br.ReadInt16()
                Dim recordLength As Integer = br.ReadInt16()
                br.ReadBytes(20)
                Dim names As New List(Of String), types As New List(Of Char), lengths As New List(Of Integer)
                Do
                    ' Each field descriptor is 32 bytes long. A first byte of 0x0D instead ends
                    ' the descriptor list.
                    Dim first As Byte = br.ReadByte()
                    If first = &HD Then Exit Do
                    ' The first byte already read is joined to the next ten to make the 11-byte
                    ' name. Trailing zero bytes are cut off.
                    Dim nameBytes As Byte() = New Byte() {first}.Concat(br.ReadBytes(10)).ToArray()
                    names.Add(enc.GetString(nameBytes).TrimEnd(ChrW(0)).Trim())
                    types.Add(ChrW(br.ReadByte()))
                    ' Four bytes between the type and the length are skipped. The length is one
                    ' byte, so a field spans at most 255 bytes.
                    br.ReadBytes(4)
                    lengths.Add(br.ReadByte())
                    br.ReadBytes(15)
                Loop
                Dim dt As New DataTable(TableName)
                For i As Integer = 0 To names.Count - 1
                    Select Case types(i)
                        Case "N"c, "F"c : dt.Columns.Add(names(i), GetType(Decimal))
                        Case "D"c : dt.Columns.Add(names(i), GetType(Date))
                        Case "L"c : dt.Columns.Add(names(i), GetType(Boolean))
                        Case Else : dt.Columns.Add(names(i), GetType(String))
                    End Select
                Next
                ' Records start at headerLength, not right after the terminator byte. Seeking
                ' there skips any extra header bytes that follow the descriptors.
                br.BaseStream.Seek(headerLength, SeekOrigin.Begin)
                For r As Integer = 1 To rowCount
                    Dim record As Byte() = br.ReadBytes(recordLength)
                    ' A short read means the file ended before rowCount records, so reading stops
                    ' and the rows read so far are kept.
                    If record.Length < recordLength Then Exit For
                    ' The first byte of each record is the deletion flag; "*" marks a deleted
                    ' record, which is left out.
                    If record(0) = AscW("*"c) Then Continue For
                    Dim row As DataRow = dt.NewRow()
                    ' Field data starts at offset 1, just past the deletion flag. Each field then
                    ' takes exactly its declared length, in descriptor order.
                    Dim pos As Integer = 1
                    For i As Integer = 0 To names.Count - 1
                        Dim text As String = enc.GetString(record, pos, lengths(i)).Trim()
                        pos += lengths(i)
                        ' A blank field is left DBNull whatever its type.
                        If text.Length = 0 Then Continue For
                        Select Case types(i)
                            Case "N"c, "F"c
                                Dim d As Decimal
                                ' For example, an N field of length 10 holding "    123.45" trims
                                ' to "123.45" and parses to 123.45 with the invariant culture.
                                ' Text that does not parse leaves the cell DBNull.
                                If Decimal.TryParse(text, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, d) Then row(i) = d
                            Case "D"c
                                Dim d As Date
                                ' A date must be exactly eight digits in the order year, month,
                                ' day; any other text leaves the cell DBNull.
                                If Date.TryParseExact(text, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then row(i) = d
                            Case "L"c
                                ' Only T, t, Y or y as the first character give True; F, N, ? or
                                ' any other character gives False.
                                row(i) = "TtYy".IndexOf(text(0)) >= 0
                            Case Else
                                row(i) = text
                        End Select
                    Next
                    dt.Rows.Add(row)
                Next
                Return dt
            End Using
        End Function
    End Class

