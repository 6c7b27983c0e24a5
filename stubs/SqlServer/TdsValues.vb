' Part of the SQL Server stand-in (see SqlServer.vb): values in TDS form, as parameters come in
' and as result columns go out.
Friend Module TdsValues

    Public Enum Kind
        Int
        BigInt
        Bit
        Float
        DateTime
        Text
        Binary
    End Enum

    ''' <summary>The TDS type of a result column, from the type SQLite declares for it, else from its values' type.</summary>
    Public Function KindOf(ByVal Declared As String, ByVal FieldType As Type) As Kind
        Dim d As String = If(Declared, "").ToUpperInvariant
        If d.Contains("BIGINT") OrElse d = "INT64" Then Return Kind.BigInt
        If d.Contains("INT") Then Return Kind.Int
        If d.Contains("BIT") OrElse d.Contains("BOOL") Then Return Kind.Bit
        ' Declared DECIMAL, NUMERIC and MONEY columns go out here as 8-byte FLOATN values, which
        ' SqlClient reads as Double. SQL Server itself describes them as DECIMALN/NUMERICN or
        ' MONEYN, with their precision and scale, and SqlClient reads them as Decimal.
        If d.Contains("REAL") OrElse d.Contains("FLOA") OrElse d.Contains("DOUB") OrElse d.Contains("DEC") OrElse d.Contains("NUMERIC") OrElse d.Contains("MONEY") Then Return Kind.Float
        If d.Contains("DATE") OrElse d.Contains("TIME") Then Return Kind.DateTime
        If d.Contains("BLOB") OrElse d.Contains("BINARY") OrElse d.Contains("IMAGE") Then Return Kind.Binary
        If d <> "" Then Return Kind.Text
        If FieldType Is GetType(Long) OrElse FieldType Is GetType(Integer) Then Return Kind.BigInt
        If FieldType Is GetType(Double) Then Return Kind.Float
        If FieldType Is GetType(Byte()) Then Return Kind.Binary
        Return Kind.Text
    End Function

    ''' <summary>A column of COLMETADATA: user type, flags (nullable), type info, name.</summary>
    Public Sub WriteColumn(ByVal w As BinaryWriter, ByVal k As Kind, ByVal Name As String)
        w.Write(0)
        w.Write(CUShort(1))
        Select Case k
            Case Kind.Int : w.Write(New Byte() {&H26, 4})
            Case Kind.BigInt : w.Write(New Byte() {&H26, 8})
            Case Kind.Bit : w.Write(New Byte() {&H68, 1})
            Case Kind.Float : w.Write(New Byte() {&H6D, 8})
            Case Kind.DateTime : w.Write(New Byte() {&H6F, 8})
            Case Kind.Binary : w.Write(New Byte() {&HA5, &HFF, &HFF})
            ' Every text column is described as nvarchar(max), whatever length SQLite declares for
            ' it. SQL Server describes a declared nvarchar(50) column with its own length of 100
            ' bytes.
            Case Else : w.Write(New Byte() {&HE7, &HFF, &HFF, 9, 4, &HD0, 0, &H34})
        End Select
        TdsSession.WriteBVarChar(w, Name)
    End Sub

    Public Sub WriteValue(ByVal w As BinaryWriter, ByVal k As Kind, ByVal Value As Object)
        If Value Is Nothing OrElse TypeOf Value Is DBNull Then
            w.Write(If(k = Kind.Text OrElse k = Kind.Binary, New Byte() {255, 255, 255, 255, 255, 255, 255, 255}, New Byte() {0}))
            Exit Sub
        End If
        Select Case k
            Case Kind.Int
                w.Write(CByte(4)) : w.Write(Convert.ToInt32(Value))
            Case Kind.BigInt
                w.Write(CByte(8)) : w.Write(Convert.ToInt64(Value))
            Case Kind.Bit
                ' SQLite keeps a string such as 'TRUE' as it came; SQL Server would have stored it as 1.
                Dim text As String = Value.ToString.Trim
                w.Write(CByte(1)) : w.Write(CByte(If(text = "1" OrElse text.Equals("TRUE", StringComparison.OrdinalIgnoreCase), 1, 0)))
            Case Kind.Float
                w.Write(CByte(8)) : w.Write(Convert.ToDouble(Value))
            Case Kind.DateTime
                Dim d As Date = Convert.ToDateTime(Value)
                w.Write(CByte(8)) : w.Write((d.Date - New Date(1900, 1, 1)).Days) : w.Write(CInt(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3)))
            Case Else
                Dim data() As Byte = If(TypeOf Value Is Byte(), CType(Value, Byte()), Encoding.Unicode.GetBytes(Value.ToString))
                w.Write(CLng(data.Length))
                If data.Length > 0 Then w.Write(data.Length) : w.Write(data)
                w.Write(0)
        End Select
    End Sub

    ''' <summary>A TYPE_INFO: the type, and the length, maximum length or scale that it carries.</summary>
    Public Class TypeInfo
        Public Type As Byte
        Public Length As Integer
        Public Scale As Integer
    End Class

    ''' <summary>A parameter's value from its TYPE_INFO and data, as SqlClient sends it.</summary>
    Public Function Read(ByVal r As BinaryReader) As Object
        Return ReadData(r, ReadTypeInfo(r))
    End Function

    Public Function ReadTypeInfo(ByVal r As BinaryReader) As TypeInfo
        Dim t As New TypeInfo With {.Type = r.ReadByte()}
        Select Case t.Type
            Case &H26, &H68, &H6D, &H6F, &H24, &H6E
                t.Length = r.ReadByte()
            Case &H6A, &H6C
                t.Length = r.ReadByte() : r.ReadByte() : t.Scale = r.ReadByte()
            Case &H2A, &H29
                t.Scale = r.ReadByte()
            Case &HE7, &HA7, &HEF, &HAF
                t.Length = r.ReadUInt16() : r.ReadBytes(5)
            Case &HA5, &HAD
                t.Length = r.ReadUInt16()
            Case &H28, &H7F, &H38, &H34, &H30, &H32, &H3E, &H3B, &H3D
            Case Else
                ' Parameter types outside the cases above, such as xml, sql_variant or
                ' table-valued parameters, raise an error in this stub, while SQL Server accepts
                ' them.
                Throw New SqlEngine.SqlError(8009, "The parameter type 0x" & t.Type.ToString("X2") & " is not supported.")
        End Select
        Return t
    End Function

    ''' <summary>A value of a column or parameter of the given type.</summary>
    Public Function ReadData(ByVal r As BinaryReader, ByVal t As TypeInfo) As Object
        Dim type As Byte = t.Type
        Select Case type
            Case &H26, &H68, &H6D, &H6F, &H24, &H6E, &H7F, &H38, &H34, &H30, &H32, &H3E, &H3B, &H3D
                Dim fixedLength As Integer = FixedSize(type)
                Dim length As Integer = If(fixedLength >= 0, fixedLength, r.ReadByte())
                If length = 0 Then Return DBNull.Value
                Dim data() As Byte = r.ReadBytes(length)
                Select Case type
                    Case &H24 : Return New Guid(data).ToString
                    Case &H68, &H32 : Return data(0) <> 0
                    Case &H6D, &H3E, &H3B : Return If(length = 4, CDbl(BitConverter.ToSingle(data, 0)), BitConverter.ToDouble(data, 0))
                    Case &H6F, &H3D
                        If length = 4 Then Return New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(data, 0)).AddMinutes(BitConverter.ToUInt16(data, 2))
                        Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(data, 0)).AddMilliseconds(BitConverter.ToInt32(data, 4) / 0.3)
                    Case &H6E
                        Return If(length = 4, BitConverter.ToInt32(data, 0), (CLng(BitConverter.ToInt32(data, 0)) << 32 Or BitConverter.ToUInt32(data, 4))) / 10000D
                    Case Else
                        Dim value As Long = 0
                        For i As Integer = length - 1 To 0 Step -1
                            value = (value << 8) Or data(i)
                        Next
                        If length < 8 AndAlso (data(length - 1) And &H80) <> 0 AndAlso length > 1 Then value -= 1L << (8 * length)
                        Return value
                End Select
            Case &H6A, &H6C
                Dim length As Integer = r.ReadByte()
                If length = 0 Then Return DBNull.Value
                Dim sign As Byte = r.ReadByte()
                Dim magnitude() As Byte = r.ReadBytes(length - 1)
                Dim value As Decimal = 0
                For i As Integer = magnitude.Length - 1 To 0 Step -1
                    value = value * 256D + magnitude(i)
                Next
                value /= CDec(Math.Pow(10, t.Scale))
                Return If(sign = 0, -value, value)
            Case &H2A, &H28, &H29
                Dim length As Integer = r.ReadByte()
                If length = 0 Then Return DBNull.Value
                Dim data() As Byte = r.ReadBytes(length)
                Dim timeLength As Integer = If(type = &H28, 0, length - If(type = &H29, 0, 3))
                Dim ticks As Long = 0
                For i As Integer = timeLength - 1 To 0 Step -1
                    ticks = (ticks << 8) Or data(i)
                Next
                ticks *= CLng(Math.Pow(10, 7 - t.Scale))
                If type = &H29 Then Return New TimeSpan(ticks).ToString
                Dim days As Integer = data(timeLength) Or (CInt(data(timeLength + 1)) << 8) Or (CInt(data(timeLength + 2)) << 16)
                Return New Date(1, 1, 1).AddDays(days).AddTicks(ticks)
            Case Else
                Dim data() As Byte
                If t.Length = &HFFFF Then
                    If r.ReadInt64() = -1 Then Return DBNull.Value
                    Dim all As New MemoryStream
                    Do
                        Dim chunk As Integer = r.ReadInt32()
                        If chunk = 0 Then Exit Do
                        all.Write(r.ReadBytes(chunk), 0, chunk)
                    Loop
                    data = all.ToArray
                Else
                    Dim length As Integer = r.ReadUInt16()
                    If length = &HFFFF Then Return DBNull.Value
                    data = r.ReadBytes(length)
                End If
                If type = &HA5 OrElse type = &HAD Then Return data
                Return If(type = &HE7 OrElse type = &HEF, Encoding.Unicode.GetString(data), Encoding.GetEncoding(1252).GetString(data))
        End Select
    End Function

    ''' <summary>The length of a fixed-length type (-1 for the types whose TYPE_INFO carries one).</summary>
    Private Function FixedSize(ByVal Type As Byte) As Integer
        Select Case Type
            Case &H30, &H32 : Return 1
            Case &H34 : Return 2
            Case &H38, &H3B : Return 4
            Case &H7F, &H3E, &H3D : Return 8
            Case Else : Return -1
        End Select
    End Function

End Module
