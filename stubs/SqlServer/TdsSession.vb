' Part of the SQL Server stand-in (see SqlServer.vb): one client connection, its TDS messages in
' and out.
Imports System.Net.Sockets
Imports Mono.Data.Sqlite

''' <summary>
''' Serves one client connection on its own thread. It reads each TDS request message, builds the
''' reply tokens in a memory buffer, and sends them as packets after every message. This goes on
''' until the client disconnects or sends a message type it does not handle. Replies go out only
''' after the whole request has run, whereas SQL Server streams large results as they are produced.
''' </summary>
Friend Class TdsSession

    Private Const DONE_MORE As Integer = &H1, DONE_ERROR As Integer = &H2, DONE_COUNT As Integer = &H10, DONE_ATTN As Integer = &H20
    Private ReadOnly m_client As TcpClient
    Private ReadOnly m_stream As NetworkStream
    Private ReadOnly m_engine As SqlEngine
    Private m_packetSize As Integer = 4096
    Private m_out As New MemoryStream
    Private m_writer As New BinaryWriter(m_out, Encoding.Unicode)

    Public Sub New(ByVal Client As TcpClient, ByVal Folder As String)
        m_client = Client
        m_client.NoDelay = True
        m_stream = Client.GetStream
        m_engine = New SqlEngine(Folder)
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Byte
                Dim payload() As Byte = ReadMessage(type)
                If payload Is Nothing Then Exit Do
                Select Case type
                    Case &H12 : PreLogin()
                    Case &H10 : Login(payload)
                    Case &H1 : Batch(payload)
                    Case &H3 : Rpc(payload)
                    ' An attention gets a DONE that acknowledges it, and nothing is cancelled,
                    ' because each request has already run to its end before the next message is
                    ' read; SQL Server instead stops the running request.
                    Case &H6 : Done(DONE_ATTN, 0)
                    Case &H7 : BulkLoad(payload)
                    Case Else : Exit Do
                End Select
                Flush()
            Loop
        Catch ex As IOException
        Finally
            m_engine.Close()
            m_client.Close()
        End Try
    End Sub

#Region "Packets"

    ''' <summary>One message: the payloads of its packets up to the one marked last; Nothing when the client has gone.</summary>
    Private Function ReadMessage(ByRef Type As Byte) As Byte()
        Dim message As New MemoryStream
        Dim header(7) As Byte
        Do
            If Not ReadFully(header) Then Return Nothing
            Type = header(0)
            Dim body(header(2) * 256 + header(3) - 9) As Byte
            If Not ReadFully(body) Then Return Nothing
            message.Write(body, 0, body.Length)
            If (header(1) And 1) = 1 Then Return message.ToArray
        Loop
    End Function

    Private Function ReadFully(ByVal Buffer() As Byte) As Boolean
        Dim done As Integer = 0
        Do While done < Buffer.Length
            Dim n As Integer = m_stream.Read(Buffer, done, Buffer.Length - done)
            If n <= 0 Then Return False
            done += n
        Loop
        Return True
    End Function

    ''' <summary>A bit column's value as SQLite keeps it, which may be a string such as 'TRUE'.</summary>
    Private Function RawText(ByVal Reader As IDataReader, ByVal Index As Integer) As Object
        Try
            Return Reader.GetString(Index)
        Catch ex As InvalidCastException
            Return Reader.GetValue(Index)
        End Try
    End Function

    ''' <summary>Sends the response built so far as a tabular-result message.</summary>
    Private Sub Flush()
        Dim data() As Byte = m_out.ToArray
        Dim pos As Integer = 0, packet As Byte = 1
        Do
            Dim size As Integer = Math.Min(m_packetSize - 8, data.Length - pos)
            Dim last As Boolean = (pos + size >= data.Length)
            ' The session id in bytes 4 and 5 is always zero here, where SQL Server puts the
            ' connection's SPID.
            Dim header() As Byte = {4, CByte(If(last, 1, 0)), CByte((size + 8) >> 8), CByte((size + 8) And 255), 0, 0, packet, 0}
            Dim packetBytes(size + 7) As Byte
            header.CopyTo(packetBytes, 0)
            Array.Copy(data, pos, packetBytes, 8, size)
            m_stream.Write(packetBytes, 0, packetBytes.Length)
            pos += size
            packet = CByte((packet + 1) And 255)
            If last Then Exit Do
        Loop
        m_out.SetLength(0)
    End Sub

#End Region
#Region "Tokens"

    ''' <summary>A token whose body is preceded by its length in two bytes.</summary>
    Private Sub Token(ByVal Type As Byte, ByVal Body As Action(Of BinaryWriter))
        Dim buffer As New MemoryStream
        Body(New BinaryWriter(buffer, Encoding.Unicode))
        m_writer.Write(Type)
        m_writer.Write(CUShort(buffer.Length))
        m_writer.Write(buffer.ToArray)
    End Sub

    Friend Shared Sub WriteBVarChar(ByVal w As BinaryWriter, ByVal Text As String)
        w.Write(CByte(Text.Length))
        w.Write(Encoding.Unicode.GetBytes(Text))
    End Sub

    Private Sub Done(ByVal Status As Integer, ByVal Rows As Long)
        m_writer.Write(CByte(&HFD))
        m_writer.Write(CUShort(Status))
        m_writer.Write(CUShort(0))
        m_writer.Write(Rows)
    End Sub

    Private Sub EnvChange(ByVal Type As Byte, ByVal NewValue As String, ByVal OldValue As String)
        Token(&HE3, Sub(w)
                        w.Write(Type)
                        WriteBVarChar(w, NewValue)
                        WriteBVarChar(w, OldValue)
                    End Sub)
    End Sub

    ''' <summary>An error as SQL Server reports it: number, state, class 16, text, server and line.</summary>
    Private Sub ErrorToken(ByVal Number As Integer, ByVal Message As String)
        Token(&HAA, Sub(w)
                        w.Write(Number)
                        w.Write(CByte(1))
                        w.Write(CByte(16))
                        w.Write(CUShort(Message.Length))
                        w.Write(Encoding.Unicode.GetBytes(Message))
                        WriteBVarChar(w, "127.0.0.1")
                        WriteBVarChar(w, "")
                        ' The line number is always 1 and the procedure name is empty, whereas SQL
                        ' Server reports the line of the batch that failed and the procedure it
                        ' was in.
                        w.Write(1)
                    End Sub)
    End Sub

#End Region
#Region "Messages"

    ''' <summary>Pre-login: the server's version, and no encryption.</summary>
    Private Sub PreLogin()
        Dim options()() As Byte = {New Byte() {14, 0, 7, 208, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim offset As Integer = options.Length * 5 + 1
        For i As Integer = 0 To options.Length - 1
            m_writer.Write(New Byte() {CByte(i), CByte(offset >> 8), CByte(offset And 255), 0, CByte(options(i).Length)})
            offset += options(i).Length
        Next
        m_writer.Write(CByte(&HFF))
        For Each o As Byte() In options
            m_writer.Write(o)
        Next
    End Sub

    ''' <summary>Login: the Initial Catalog opens its database file; the client's TDS version and packet size are taken.</summary>
    Private Sub Login(ByVal p() As Byte)
        ' The login's user name and password are never read, so any credentials are accepted,
        ' unlike SQL Server, which rejects a login it cannot authenticate.
        Dim version() As Byte = {p(7), p(6), p(5), p(4)}
        m_packetSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(p, 8)))
        Dim database As String = Encoding.Unicode.GetString(p, BitConverter.ToUInt16(p, 68), BitConverter.ToUInt16(p, 70) * 2)
        If database = "" Then database = "master"
        Dim message As String = m_engine.Use(database)
        If message <> "" Then
            ErrorToken(4060, message)
            Done(DONE_ERROR, 0)
            Exit Sub
        End If
        EnvChange(1, m_engine.Database, "master")
        Token(&HE3, Sub(w)
                        w.Write(CByte(7))
                        w.Write(New Byte() {5, 9, 4, &HD0, 0, &H34, 0})
                    End Sub)
        EnvChange(4, m_packetSize.ToString, m_packetSize.ToString)
        Token(&HAD, Sub(w)
                        w.Write(CByte(1))
                        w.Write(version)
                        WriteBVarChar(w, "Microsoft SQL Server")
                        w.Write(New Byte() {14, 0, 7, 208})
                    End Sub)
        Done(0, 0)
    End Sub

    ''' <summary>The text of a batch follows its headers.</summary>
    Private Sub Batch(ByVal p() As Byte)
        Dim headers As Integer = BitConverter.ToInt32(p, 0)
        Execute(Function(resultSet) m_engine.Execute(Encoding.Unicode.GetString(p, headers, p.Length - headers), New List(Of KeyValuePair(Of String, Object)), resultSet))
    End Sub

    ''' <summary>An RPC call of sp_executesql: the statement, its parameter list, the parameters.</summary>
    Private Sub Rpc(ByVal p() As Byte)
        Dim r As New BinaryReader(New MemoryStream(p), Encoding.Unicode)
        r.BaseStream.Position = r.ReadInt32()
        Dim nameLength As Integer = r.ReadUInt16()
        Dim proc As String = If(nameLength = &HFFFF, "#" & r.ReadUInt16(), Encoding.Unicode.GetString(r.ReadBytes(nameLength * 2)))
        r.ReadUInt16()
        Dim values As New List(Of KeyValuePair(Of String, Object))
        Do While r.BaseStream.Position < r.BaseStream.Length
            Dim name As String = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            r.ReadByte()
            values.Add(New KeyValuePair(Of String, Object)(name, TdsValues.Read(r)))
        Loop
        If proc = "#10" OrElse proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            Execute(Function(resultSet) m_engine.Execute(values(0).Value.ToString, values.Skip(2).ToList, resultSet))
        Else
            Execute(Function(resultSet) m_engine.CallProcedure(proc, values, resultSet))
        End If
    End Sub

    ''' <summary>Runs SQL and sends its result sets, then a DONE with the rows changed (none for DDL), or the error.</summary>
    Private Sub Execute(ByVal Run As Func(Of Action(Of IDataReader), Long))
        Try
            Dim rows As Long = Run(AddressOf SendResultSet)
            If m_engine.Database <> m_engine.PreviousDatabase Then EnvChange(1, m_engine.Database, m_engine.PreviousDatabase)
            Done(If(rows < 0, 0, DONE_COUNT), Math.Max(rows, 0))
        Catch ex As SqlEngine.SqlError
            ErrorToken(ex.Number, ex.Message)
            Done(DONE_ERROR, 0)
        End Try
    End Sub

    Private Sub SendResultSet(ByVal Reader As IDataReader)
        Dim types(Reader.FieldCount - 1) As TdsValues.Kind
        m_writer.Write(CByte(&H81))
        m_writer.Write(CUShort(Reader.FieldCount))
        For i As Integer = 0 To Reader.FieldCount - 1
            types(i) = TdsValues.KindOf(Reader.GetDataTypeName(i), Reader.GetFieldType(i))
            TdsValues.WriteColumn(m_writer, types(i), Reader.GetName(i))
        Next
        Dim count As Long = 0
        Do While Reader.Read
            m_writer.Write(CByte(&HD1))
            For i As Integer = 0 To Reader.FieldCount - 1
                TdsValues.WriteValue(m_writer, types(i), If(types(i) = TdsValues.Kind.Bit AndAlso Not Reader.IsDBNull(i), RawText(Reader, i), Reader.GetValue(i)))
            Next
            count += 1
        Loop
        Done(DONE_MORE Or DONE_COUNT, count)
    End Sub

    ''' <summary>Bulk load: the columns and rows SqlBulkCopy sends, inserted into the table its INSERT BULK named.</summary>
    Private Sub BulkLoad(ByVal p() As Byte)
        Dim r As New BinaryReader(New MemoryStream(p), Encoding.Unicode)
        Dim columns As New List(Of String)
        Dim types As New List(Of TdsValues.TypeInfo)
        Dim rows As New List(Of Object())
        Try
            Do While r.BaseStream.Position < r.BaseStream.Length
                Select Case r.ReadByte()
                    Case &H81
                        For i As Integer = 1 To r.ReadUInt16()
                            r.ReadUInt32()
                            r.ReadUInt16()
                            types.Add(TdsValues.ReadTypeInfo(r))
                            columns.Add(Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2)))
                        Next
                    Case &HD1
                        rows.Add(types.Select(Function(t) TdsValues.ReadData(r, t)).ToArray)
                    Case Else
                        Exit Do
                End Select
            Loop
            Done(DONE_COUNT, m_engine.BulkInsert(columns, rows))
        Catch ex As SqlEngine.SqlError
            ErrorToken(ex.Number, ex.Message)
            Done(DONE_ERROR, 0)
        End Try
    End Sub

#End Region

End Class
