Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' A minimal TDS endpoint on 127.0.0.1 for the tests: it accepts a SqlClient login without
''' encryption, records every SQL batch and RPC (sp_executesql text, its parameter declarations and
''' the values of its nvarchar/int parameters), answers SELECTs from tables the test registers, answers
''' SELECT @@IDENTITY with IdentityValue and every other statement with RowsAffected.
''' </summary>
Public NotInheritable Class FakeSqlServer
  Implements IDisposable

  ''' <summary>
  ''' One recorded request. Text is the batch text, the sp_executesql statement, or "EXEC name" for
  ''' any other procedure; Declarations is sp_executesql's second parameter; Values holds every
  ''' further parameter by name, matched case-insensitively.
  ''' </summary>
  Public Class SqlCall
    Public Property Text As String = ""
    Public Property Declarations As String = ""
    Public ReadOnly Property Values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
  End Class

  ''' <summary>
  ''' The listener is bound to the loopback interface on port 0, so each instance gets a free port
  ''' chosen by the operating system, which Port reads back.
  ''' </summary>
  Private ReadOnly _listener As TcpListener
  ''' <summary>
  ''' Connection threads add to this list while tests read it, so every access locks on the list
  ''' itself.
  ''' </summary>
  Private ReadOnly _calls As New List(Of SqlCall)
  ''' <summary>
  ''' Pairs of text fragment and table, kept in order; Respond checks all of them, and the last
  ''' match wins, so a later AddResult overrides an earlier one for the same statement.
  ''' </summary>
  Private ReadOnly _results As New List(Of KeyValuePair(Of String, DataTable))
  ''' <summary>
  ''' AcceptLoop checks this flag only between accepts; a blocked accept ends because Dispose stops
  ''' the listener.
  ''' </summary>
  Private _stopped As Boolean

  Public Property IdentityValue As Integer = 42
  ''' <summary>
  ''' The row count reported for any statement that sends no result table.
  ''' </summary>
  Public Property RowsAffected As Integer = 1
  ''' <summary>Statements whose text contains this fragment fail with a SQL error.</summary>
  Public Property FailOn As String = Nothing
  ''' <summary>Asked first for every statement; a table it returns is the answer (for tests that keep rows between statements).</summary>
  Public Property Answer As Func(Of SqlCall, DataTable) = Nothing

  Public Sub New()
    _listener = New TcpListener(IPAddress.Loopback, 0)
    _listener.Start()
    ' The accept loop runs on a background thread, so a server left undisposed does not keep the
    ' test process alive.
    Dim t As New Thread(AddressOf AcceptLoop)
    t.IsBackground = True
    t.Start()
  End Sub

  Public ReadOnly Property Port As Integer
    Get
      Return DirectCast(_listener.LocalEndpoint, IPEndPoint).Port
    End Get
  End Property

  Public ReadOnly Property ConnectionString As String
    Get
      ' Pooling is off, so every SqlConnection opens its own socket and logs in here;
      ' Encrypt=false matches the pre-login reply, which declines encryption; ConnectRetryCount=0
      ' makes a lost connection fail instead of reconnecting.
      Return "Data Source=127.0.0.1," & Port & ";Initial Catalog=Court;User ID=court;Password=secret;Pooling=false;Encrypt=false;ConnectRetryCount=0;Connect Timeout=10"
    End Get
  End Property

  ''' <summary>Rows returned for every SELECT whose text contains the given fragment.</summary>
  Public Sub AddResult(ByVal psTextContains As String, ByVal pTable As DataTable)
    SyncLock _results
      _results.Add(New KeyValuePair(Of String, DataTable)(psTextContains, pTable))
    End SyncLock
  End Sub

  Public ReadOnly Property Calls As List(Of SqlCall)
    Get
      SyncLock _calls
        ' Returns a copy taken under the lock, so a test can enumerate it while connection threads
        ' keep recording.
        Return New List(Of SqlCall)(_calls)
      End SyncLock
    End Get
  End Property

  Public Sub ClearCalls()
    SyncLock _calls
      _calls.Clear()
    End SyncLock
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    ' Stopping the listener makes the blocked AcceptTcpClient throw, which ends AcceptLoop;
    ' threads already serving a client keep running until that client closes.
    _stopped = True
    _listener.Stop()
  End Sub

  Private Sub AcceptLoop()
    While Not _stopped
      Dim client As TcpClient
      Try
        client = _listener.AcceptTcpClient()
      Catch
        ' Any failure to accept, including the one caused by Dispose, ends the loop for good.
        Return
      End Try
      client.NoDelay = True ' each reply goes out at once (no Nagle wait per statement)
      ' Each connection gets its own thread, so a test can hold several open connections at once.
      Dim t As New Thread(Sub() Serve(client))
      t.IsBackground = True
      t.Start()
    End While
  End Sub

  ''' <summary>
  ''' Reads one request message after another and sends exactly one reply message for each; the
  ''' connection ends when the stream closes or fails.
  ''' </summary>
  Private Sub Serve(ByVal client As TcpClient)
    Using client
      Dim stream As NetworkStream = client.GetStream()
      Try
        While True
          Dim packetType As Byte
          Dim payload As Byte() = ReadMessage(stream, packetType)
          ' Nothing means the client closed the stream partway through a header or body.
          If payload Is Nothing Then Return
          ' The handlers show the meaning of each type: &H12 goes to pre-login, &H10 to login, &H1
          ' to a SQL batch, &H3 to an RPC and &HE to a transaction request; any other type gets a
          ' bare DONE.
          Select Case packetType
            Case &H12 : Send(stream, PreLoginResponse())
            Case &H10 : Send(stream, LoginResponse())
            Case &H1 : Send(stream, Respond(ReadBatch(payload), False))
            Case &H3 : Send(stream, Respond(ReadRpc(payload), True))
            Case &HE : Send(stream, Transaction(payload))
            Case Else : Send(stream, Done(&HFD, 0, 0))
          End Select
        End While
      Catch ex As IOException
      Catch ex As ObjectDisposedException
      End Try
    End Using
  End Sub

#Region "Packets"

  ''' <summary>
  ''' A network read can return fewer bytes than asked for, so this loops until count bytes have
  ''' arrived; if the stream ends first, it returns Nothing, and a count of 0 gives an empty array.
  ''' </summary>
  Private Shared Function ReadExact(ByVal s As Stream, ByVal count As Integer) As Byte()
    Dim buf(count - 1) As Byte
    Dim got As Integer = 0
    While got < count
      Dim n As Integer = s.Read(buf, got, count - got)
      If n <= 0 Then Return Nothing
      got += n
    End While
    Return buf
  End Function

  ''' <summary>
  ''' A message can span several packets. Bytes 2 and 3 of each header give the packet length,
  ''' big-endian and counting the 8-byte header, and bodies are joined until a header whose status
  ''' byte has its low bit set; for example, length bytes 01 00 mean a 248-byte body.
  ''' </summary>
  Private Shared Function ReadMessage(ByVal s As Stream, ByRef packetType As Byte) As Byte()
    Dim all As New MemoryStream()
    Do
      Dim header As Byte() = ReadExact(s, 8)
      If header Is Nothing Then Return Nothing
      ' Every header overwrites packetType, so the caller sees the type of the last packet read.
      packetType = header(0)
      Dim length As Integer = (CInt(header(2)) << 8) Or header(3)
      Dim body As Byte() = ReadExact(s, length - 8)
      If body Is Nothing Then Return Nothing
      all.Write(body, 0, body.Length)
      If (header(1) And &H1) <> 0 Then Exit Do
    Loop
    Return all.ToArray()
  End Function

  ''' <summary>
  ''' Splits a reply into packets with bodies of at most 4088 bytes, so each packet plus its 8-byte
  ''' header fits the 4096-byte packet size that the login reply announces. A 5000-byte payload goes
  ''' out as 4088 bytes with id 1, then 912 bytes with id 2 marked last; an empty payload still goes
  ''' out as one header-only packet marked last.
  ''' </summary>
  Private Shared Sub Send(ByVal s As Stream, ByVal payload As Byte())
    Const MaxBody As Integer = 4088
    Dim offset As Integer = 0
    Dim packetId As Byte = 1
    Do
      Dim size As Integer = Math.Min(MaxBody, payload.Length - offset)
      Dim last As Boolean = offset + size >= payload.Length
      ' The status byte is 1 only on the last packet, and the length, body plus header, is written
      ' big-endian.
      Dim header As Byte() = {&H4, CByte(If(last, 1, 0)), CByte((size + 8) >> 8), CByte((size + 8) And &HFF), 0, &H33, packetId, 0}
      s.Write(header, 0, 8)
      s.Write(payload, offset, size)
      offset += size
      ' Packet ids count up from 1 and wrap to 0 after 255.
      packetId = CByte((packetId + 1) And &HFF)
      If last Then Exit Do
    Loop
    s.Flush()
  End Sub

#End Region

#Region "Requests"

  ''' <summary>
  ''' A batch payload starts with the ALL_HEADERS block, whose first 4 bytes give its total length;
  ''' everything after it is the statement text in UTF-16.
  ''' </summary>
  Private Function ReadBatch(ByVal payload As Byte()) As SqlCall
    Dim headersLength As Integer = BitConverter.ToInt32(payload, 0)
    Dim c As New SqlCall With {.Text = Encoding.Unicode.GetString(payload, headersLength, payload.Length - headersLength)}
    Record(c)
    Return c
  End Function

  Private Function ReadRpc(ByVal payload As Byte()) As SqlCall
    Dim r As New BinaryReader(New MemoryStream(payload), Encoding.Unicode)
    Dim headersLength As Integer = r.ReadInt32()
    r.BaseStream.Position = headersLength
    Dim nameLength As UShort = r.ReadUInt16()
    Dim procName As String
    ' A name length of &HFFFF means a procedure id follows instead of a name; only id 10 is given
    ' a name, sp_executesql, and any other id becomes "proc#" followed by the id.
    If nameLength = &HFFFF Then
      Dim procId As UShort = r.ReadUInt16()
      procName = If(procId = 10, "sp_executesql", "proc#" & procId)
    Else
      procName = Encoding.Unicode.GetString(r.ReadBytes(nameLength * 2))
    End If
    r.ReadUInt16() ' option flags
    Dim c As New SqlCall
    Dim index As Integer = 0
    ' Parameters are read until the payload ends.
    While r.BaseStream.Position < r.BaseStream.Length
      ' Each parameter starts with its name length in characters as one byte, then the UTF-16
      ' name, then a status byte.
      Dim paramName As String = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
      r.ReadByte() ' status
      Dim value As Object = Nothing
      ' On a type TryReadValue does not know, its length cannot be skipped, so reading stops and
      ' any later parameters go unrecorded.
      If Not TryReadValue(r, value) Then Exit While
      ' sp_executesql's first two parameters are the statement and its declarations, so they fill
      ' Text and Declarations instead of Values.
      If procName = "sp_executesql" AndAlso index = 0 Then
        c.Text = CStr(value)
      ElseIf procName = "sp_executesql" AndAlso index = 1 Then
        c.Declarations = CStr(value)
      Else
        c.Values(paramName) = value
      End If
      index += 1
    End While
    ' Other procedures are recorded as "EXEC name", and Respond uses that prefix to choose the
    ' stored-procedure reply.
    If procName <> "sp_executesql" Then c.Text = "EXEC " & procName
    Record(c)
    Return c
  End Function

  ''' <summary>Reads TYPE_INFO and the value of the parameter types these tests send.</summary>
  Private Shared Function TryReadValue(ByVal r As BinaryReader, ByRef value As Object) As Boolean
    Dim typeId As Byte = r.ReadByte()
    Select Case typeId
      Case &HE7, &HEF, &HA7, &HAF ' nvarchar, nchar, varchar, char
        Dim maxLength As UShort = r.ReadUInt16()
        r.ReadBytes(5) ' collation
        Dim unicode As Boolean = (typeId = &HE7 OrElse typeId = &HEF)
        Dim data As Byte()
        ' A maximum length of &HFFFF marks a (max) type sent in chunks: an 8-byte total length,
        ' where all ones means NULL, then chunks that each start with a 4-byte length, ending with
        ' a chunk of length zero.
        If maxLength = &HFFFF Then
          Dim total As ULong = r.ReadUInt64()
          If total = &HFFFFFFFFFFFFFFFFUL Then
            value = DBNull.Value
            Return True
          End If
          Dim ms As New MemoryStream()
          Do
            Dim chunk As Integer = r.ReadInt32()
            If chunk = 0 Then Exit Do
            ms.Write(r.ReadBytes(chunk), 0, chunk)
          Loop
          data = ms.ToArray()
        Else
          Dim length As UShort = r.ReadUInt16()
          ' For sized strings, an actual length of &HFFFF means NULL.
          If length = &HFFFF Then
            value = DBNull.Value
            Return True
          End If
          data = r.ReadBytes(length)
        End If
        ' Bytes of the non-Unicode types are decoded as ASCII.
        value = If(unicode, Encoding.Unicode.GetString(data), Encoding.ASCII.GetString(data))
        Return True
      Case &H26, &H68, &H6D ' intn, bitn, fltn
        r.ReadByte() ' max length
        ' For these types, the actual length follows the maximum length. Zero means NULL; 4 or 8
        ' means Single or Double for fltn and Int32 or Int64 otherwise; a bitn value arrives as a
        ' Byte, not a Boolean.
        Dim length As Byte = r.ReadByte()
        Select Case length
          Case 0 : value = DBNull.Value
          Case 1 : value = r.ReadByte()
          Case 2 : value = r.ReadInt16()
          Case 4 : value = If(typeId = &H6D, CObj(r.ReadSingle()), CObj(r.ReadInt32()))
          Case 8 : value = If(typeId = &H6D, CObj(r.ReadDouble()), CObj(r.ReadInt64()))
        End Select
        Return True
      Case Else
        Return False
    End Select
  End Function

  Private Sub Record(ByVal c As SqlCall)
    SyncLock _calls
      _calls.Add(c)
    End SyncLock
  End Sub

#End Region

#Region "Responses"

  ''' <summary>
  ''' Builds the whole reply to a batch or RPC: an optional result table, then the done tokens
  ''' carrying its row count, or else RowsAffected.
  ''' </summary>
  Private Function Respond(ByVal c As SqlCall, ByVal isRpc As Boolean) As Byte()
    Dim ms As New MemoryStream()
    Dim text As String = c.Text.Trim()
    Dim bare As String = text
    ' A leading "SET NOCOUNT ON;" or "SET NOCOUNT OFF;" is removed, each checked once and ON
    ' before OFF, so that fragments, FailOn and the SELECT test all match the statement itself.
    For Each prefix As String In {"SET NOCOUNT ON;", "SET NOCOUNT OFF;"}
      If bare.StartsWith(prefix, StringComparison.OrdinalIgnoreCase) Then bare = bare.Substring(prefix.Length).Trim()
    Next
    ' A FailOn match sends only an error token and a done token with error status, a DONEPROC for
    ' an RPC or a DONE for a batch, which SqlClient turns into a SqlException.
    If FailOn IsNot Nothing AndAlso bare.IndexOf(FailOn, StringComparison.OrdinalIgnoreCase) >= 0 Then
      WriteError(ms, "Fake failure for " & FailOn)
      Dim e As Byte() = Done(If(isRpc, CByte(&HFE), CByte(&HFD)), &H2, 0)
      ms.Write(e, 0, e.Length)
      Return ms.ToArray()
    End If
    ' A value of -1 means no table was sent, so the done tokens report RowsAffected instead.
    Dim resultRows As Integer = -1
    Dim t As DataTable = Nothing
    ' Answer is asked first, and returning Nothing falls through to the registered fragments.
    If Answer IsNot Nothing Then t = Answer(c)
    If t Is Nothing Then
      SyncLock _results
        For Each kv In _results
          If bare.IndexOf(kv.Key, StringComparison.OrdinalIgnoreCase) >= 0 Then t = kv.Value
        Next
      End SyncLock
    End If
    ' @@IDENTITY gets a one-row table with an unnamed Integer column holding IdentityValue.
    If t Is Nothing AndAlso bare.IndexOf("@@IDENTITY", StringComparison.OrdinalIgnoreCase) >= 0 Then
      t = New DataTable()
      t.Columns.Add("", GetType(Integer))
      t.Rows.Add(IdentityValue)
    ElseIf t Is Nothing AndAlso bare.StartsWith("SELECT", StringComparison.OrdinalIgnoreCase) Then
      t = New DataTable()
      t.Columns.Add("Value", GetType(Integer))
    End If
    If t IsNot Nothing Then
      WriteTable(ms, t)
      resultRows = t.Rows.Count
    End If

    If isRpc Then
      ' A stored-procedure call that sent no table gets only a return status and a DONEPROC; every
      ' other RPC gets a DONEINPROC with the row count first.
      If text.StartsWith("EXEC ") AndAlso resultRows < 0 Then
        ms.Write(ReturnStatus(), 0, 5)
        Dim d As Byte() = Done(&HFE, 0, 0)
        ms.Write(d, 0, d.Length)
      Else
        Dim d1 As Byte() = Done(&HFF, &H11, If(resultRows >= 0, resultRows, RowsAffected))
        ms.Write(d1, 0, d1.Length)
        ms.Write(ReturnStatus(), 0, 5)
        Dim d2 As Byte() = Done(&HFE, 0, 0)
        ms.Write(d2, 0, d2.Length)
      End If
    Else
      ' A batch ends with one DONE carrying its count: for example, 2 for a registered two-row
      ' table, or RowsAffected (1 by default) for an UPDATE.
      Dim d As Byte() = Done(&HFD, &H10, If(resultRows >= 0, resultRows, RowsAffected))
      ms.Write(d, 0, d.Length)
    End If
    Return ms.ToArray()
  End Function

  ''' <summary>TM requests: begin (5), commit (7) and rollback (8) answer with the matching ENVCHANGE.</summary>
  Private Function Transaction(ByVal payload As Byte()) As Byte()
    Dim headersLength As Integer = BitConverter.ToInt32(payload, 0)
    ' The request type is the 2-byte value right after the ALL_HEADERS block.
    Dim request As UShort = BitConverter.ToUInt16(payload, headersLength)
    Dim ms As New MemoryStream()
    Dim w As New BinaryWriter(ms)
    ' Every transaction is handed the same 8-byte descriptor, and nothing here checks it when the
    ' client sends it back.
    Dim descriptor As Byte() = {1, 0, 0, 0, 0, 0, 0, 0}
    Select Case request
      Case 5
        Record(New SqlCall With {.Text = "BEGIN TRAN"})
        ' ENVCHANGE for a begin: an 8-byte new value holding the descriptor and an empty old
        ' value; the length counts the type byte, both length bytes and the 8 descriptor bytes, 11
        ' in all.
        w.Write(CByte(&HE3)) : w.Write(CUShort(1 + 1 + 8 + 1)) : w.Write(CByte(8)) : w.Write(CByte(8)) : w.Write(descriptor) : w.Write(CByte(0))
      ' Commit and rollback are recorded and answered with type 9 or 10, an empty new value and
      ' the descriptor as the old value, also 11 bytes; other request types record nothing and get
      ' only DONE.
      Case 7, 8
        Record(New SqlCall With {.Text = If(request = 7, "COMMIT TRAN", "ROLLBACK TRAN")})
        w.Write(CByte(&HE3)) : w.Write(CUShort(1 + 1 + 1 + 8)) : w.Write(CByte(If(request = 7, 9, 10))) : w.Write(CByte(0)) : w.Write(CByte(8)) : w.Write(descriptor)
    End Select
    w.Flush()
    Dim d As Byte() = Done(&HFD, 0, 0)
    ms.Write(d, 0, d.Length)
    Return ms.ToArray()
  End Function

  ''' <summary>
  ''' Writes an ERROR token. Its length field adds the fixed fields to the text sizes, so a
  ''' 20-character message gives 4+1+1+2+40+1+14+1+4 = 68.
  ''' </summary>
  Private Shared Sub WriteError(ByVal ms As MemoryStream, ByVal message As String)
    Dim text As Byte() = Encoding.Unicode.GetBytes(message)
    Dim server As Byte() = Encoding.Unicode.GetBytes("FakeSQL")
    Dim w As New BinaryWriter(ms)
    w.Write(CByte(&HAA))
    w.Write(CUShort(4 + 1 + 1 + 2 + text.Length + 1 + server.Length + 1 + 4))
    w.Write(50000)
    w.Write(CByte(1))
    w.Write(CByte(16))
    w.Write(CUShort(message.Length)) : w.Write(text)
    w.Write(CByte(7)) : w.Write(server)
    w.Write(CByte(0))
    w.Write(1)
    w.Flush()
  End Sub

  ''' <summary>
  ''' Builds DONE, DONEPROC and DONEINPROC alike: the token, a 2-byte status, a 2-byte command of 0
  ''' and an 8-byte row count, 13 bytes in all.
  ''' </summary>
  Private Shared Function Done(ByVal token As Byte, ByVal status As UShort, ByVal rowCount As Long) As Byte()
    Dim ms As New MemoryStream()
    Dim w As New BinaryWriter(ms)
    w.Write(token)
    w.Write(status)
    w.Write(CUShort(0))
    w.Write(rowCount)
    Return ms.ToArray()
  End Function

  ''' <summary>
  ''' A return-status token carrying an Int32 return value of 0.
  ''' </summary>
  Private Shared Function ReturnStatus() As Byte()
    Return {&H79, 0, 0, 0, 0}
  End Function

  ''' <summary>
  ''' The same five bytes are sent in string column metadata and in the login's collation change.
  ''' </summary>
  Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

  ''' <summary>
  ''' Writes one result set: a column metadata token describing each column by its DataType, then
  ''' one row token per DataRow, with each value encoded to match its column's declared type.
  ''' </summary>
  Private Shared Sub WriteTable(ByVal ms As MemoryStream, ByVal t As DataTable)
    Dim w As New BinaryWriter(ms)
    w.Write(CByte(&H81))
    w.Write(CUShort(t.Columns.Count))
    For Each col As DataColumn In t.Columns
      w.Write(0UI) ' user type
      w.Write(CUShort(1)) ' nullable
      Select Case Type.GetTypeCode(col.DataType)
        Case TypeCode.Int32 : w.Write(CByte(&H26)) : w.Write(CByte(4))
        Case TypeCode.Int16 : w.Write(CByte(&H26)) : w.Write(CByte(2))
        Case TypeCode.Boolean : w.Write(CByte(&H68)) : w.Write(CByte(1))
        Case TypeCode.DateTime : w.Write(CByte(&H6F)) : w.Write(CByte(8))
        Case TypeCode.Double : w.Write(CByte(&H6D)) : w.Write(CByte(8))
        Case TypeCode.Decimal : w.Write(CByte(&H6A)) : w.Write(CByte(9)) : w.Write(CByte(18)) : w.Write(CByte(4)) ' decimaln(18,4)
        ' Any other .NET type is declared as nvarchar with an 8000-byte maximum and sent as UTF-16
        ' text.
        Case Else : w.Write(CByte(&HE7)) : w.Write(CUShort(8000)) : w.Write(Collation)
      End Select
      ' The column name goes out as its length in characters, then the UTF-16 bytes.
      w.Write(CByte(col.ColumnName.Length))
      w.Write(Encoding.Unicode.GetBytes(col.ColumnName))
    Next
    For Each row As DataRow In t.Rows
      w.Write(CByte(&HD1))
      For Each col As DataColumn In t.Columns
        Dim v As Object = row(col)
        Select Case Type.GetTypeCode(col.DataType)
          Case TypeCode.Int32
            ' The nullable fixed types write a length of 0 for NULL, or else the length and then
            ' the value.
            If IsDBNull(v) Then w.Write(CByte(0)) Else w.Write(CByte(4)) : w.Write(CInt(v))
          Case TypeCode.Int16
            If IsDBNull(v) Then w.Write(CByte(0)) Else w.Write(CByte(2)) : w.Write(CShort(v))
          Case TypeCode.Boolean
            If IsDBNull(v) Then w.Write(CByte(0)) Else w.Write(CByte(1)) : w.Write(CByte(If(CBool(v), 1, 0)))
          Case TypeCode.DateTime
            If IsDBNull(v) Then
              w.Write(CByte(0))
            Else
              Dim d As Date = CDate(v)
              w.Write(CByte(8))
              ' Days since 1900-01-01, then the time of day in three-hundredths of a second;
              ' 2020-01-02 12:00 becomes 43830 days and 12,960,000.
              w.Write(CInt((d.Date - New Date(1900, 1, 1)).TotalDays))
              w.Write(CUInt(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3)))
            End If
          Case TypeCode.Double
            If IsDBNull(v) Then w.Write(CByte(0)) Else w.Write(CByte(8)) : w.Write(CDbl(v))
          Case TypeCode.Decimal
            If IsDBNull(v) Then
              w.Write(CByte(0))
            Else
              ' sign byte (1 = positive), then the value times 10^scale as a little-endian 8-byte integer
              Dim d As Decimal = CDec(v)
              w.Write(CByte(9))
              w.Write(CByte(If(d < 0, 0, 1)))
              ' Four decimal places, matching the declared scale: 12.5 goes out as sign 1 and
              ' 125000, and -3.25 as sign 0 and 32500.
              w.Write(CLng(Math.Abs(d) * 10000D))
            End If
          Case Else
            If IsDBNull(v) Then
              ' NULL strings are written with length &HFFFF, which is distinct from an empty
              ' string of length 0.
              w.Write(CUShort(&HFFFF))
            Else
              Dim b As Byte() = Encoding.Unicode.GetBytes(CStr(v))
              ' The length is in bytes, twice the character count.
              w.Write(CUShort(b.Length))
              w.Write(b)
            End If
        End Select
      Next
    Next
    w.Flush()
  End Sub

  Private Shared Function PreLoginResponse() As Byte()
    ' options: VERSION(6) ENCRYPTION(1)=not supported INSTOPT(1) THREADID(4) MARS(1)
    Dim data As New List(Of Byte())
    ' The option table takes 5 bytes per option plus a terminator, so data starts at 5×5+1 = 26:
    ' VERSION at 26, ENCRYPTION at 32, INSTOPT at 33, THREADID at 34 and MARS at 38, with each
    ' option token equal to its index in this list.
    data.Add(New Byte() {15, 0, 7, &HD0, 0, 0})
    ' Declining encryption here lets the login go over the plain socket, which is why
    ' ConnectionString sets Encrypt=false.
    data.Add(New Byte() {2})
    data.Add(New Byte() {0})
    data.Add(New Byte() {0, 0, 0, 0})
    data.Add(New Byte() {0})
    Dim ms As New MemoryStream()
    Dim offset As Integer = data.Count * 5 + 1
    For i As Integer = 0 To data.Count - 1
      ms.WriteByte(CByte(i))
      ' Offsets and lengths are written big-endian.
      ms.WriteByte(CByte(offset >> 8)) : ms.WriteByte(CByte(offset And &HFF))
      ms.WriteByte(CByte(data(i).Length >> 8)) : ms.WriteByte(CByte(data(i).Length And &HFF))
      offset += data(i).Length
    Next
    ms.WriteByte(&HFF)
    For Each d As Byte() In data
      ms.Write(d, 0, d.Length)
    Next
    Return ms.ToArray()
  End Function

  Private Shared Function LoginResponse() As Byte()
    Dim ms As New MemoryStream()
    Dim w As New BinaryWriter(ms)
    ' ENVCHANGE database
    Dim db As Byte() = Encoding.Unicode.GetBytes("Court")
    ' The length counts the type byte, the new-value length byte (5 characters), the 10 bytes of
    ' "Court" and an empty old value's length byte, 13 in all.
    w.Write(CByte(&HE3)) : w.Write(CUShort(1 + 1 + db.Length + 1)) : w.Write(CByte(1)) : w.Write(CByte(5)) : w.Write(db) : w.Write(CByte(0))
    ' ENVCHANGE collation
    w.Write(CByte(&HE3)) : w.Write(CUShort(1 + 1 + 5 + 1)) : w.Write(CByte(7)) : w.Write(CByte(5)) : w.Write(Collation) : w.Write(CByte(0))
    ' ENVCHANGE packet size
    Dim ps As Byte() = Encoding.Unicode.GetBytes("4096")
    Dim old As Byte() = Encoding.Unicode.GetBytes("4096")
    ' Both the new and old values are "4096", 8 bytes each, so the length is 1+1+8+1+8 = 19; Send
    ' keeps packets within this size.
    w.Write(CByte(&HE3)) : w.Write(CUShort(1 + 1 + ps.Length + 1 + old.Length)) : w.Write(CByte(4)) : w.Write(CByte(4)) : w.Write(ps) : w.Write(CByte(4)) : w.Write(old)
    ' LOGINACK
    Dim prog As Byte() = Encoding.Unicode.GetBytes("FakeSQL")
    ' LOGINACK holds an interface byte, a 4-byte TDS version, the program name with its length in
    ' characters, and a 4-byte program version: 1+4+1+14+4 = 24 bytes.
    w.Write(CByte(&HAD)) : w.Write(CUShort(1 + 4 + 1 + prog.Length + 4))
    w.Write(CByte(1)) : w.Write(New Byte() {&H74, 0, 0, 4})
    w.Write(CByte(7)) : w.Write(prog)
    w.Write(New Byte() {15, 0, 7, &HD0})
    w.Flush()
    Dim d As Byte() = Done(&HFD, 0, 0)
    ms.Write(d, 0, d.Length)
    Return ms.ToArray()
  End Function

#End Region

End Class
