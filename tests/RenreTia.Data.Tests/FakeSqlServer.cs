// C# copy of tests/FENRIZA.Court.Business.Tests/FakeSqlServer.vb (a minimal TDS endpoint on 127.0.0.1), used by the
// RenreTia tests to answer the stored procedures and settings queries of 047/052 and to record what they send.
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace RenreTia.Tests
{
    /// <summary>
    /// Accepts a SqlClient login without encryption, records every SQL batch and RPC (sp_executesql text and
    /// declarations, or a stored procedure's name, and the values of nvarchar/int/bit/datetime parameters), answers
    /// statements whose text contains a registered fragment with that table, and every other statement with
    /// RowsAffected.
    /// </summary>
    public sealed class FakeSqlServer : IDisposable
    {
        /// <summary>
        /// Text is the batch text, the sp_executesql statement, "EXEC name" for any other
        /// procedure, or BEGIN/COMMIT/ROLLBACK TRAN for transaction requests. Values holds each
        /// parameter under its name as sent, including the "@", with keys compared
        /// case-insensitively.
        /// </summary>
        public class SqlCall
        {
            public string Text = "";
            /// <summary>
            /// The second sp_executesql argument, the parameter declarations; it stays empty for
            /// batches and plain procedure calls.
            /// </summary>
            public string Declarations = "";
            public readonly Dictionary<string, object> Values = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
        }

        private readonly TcpListener _listener;
        /// <summary>
        /// Appended from the per-connection threads, so every access takes a lock on this list.
        /// </summary>
        private readonly List<SqlCall> _calls = new List<SqlCall>();
        /// <summary>
        /// A list rather than a dictionary: the same fragment may be added again, and Respond lets
        /// the last matching entry win.
        /// </summary>
        private readonly List<KeyValuePair<string, DataTable>> _results = new List<KeyValuePair<string, DataTable>>();
        /// <summary>
        /// Written by Dispose on the test thread and read by the accept thread.
        /// </summary>
        private volatile bool _stopped;

        /// <summary>
        /// The row count reported in DONE for statements answered without a table.
        /// </summary>
        public int RowsAffected = 1;
        /// <summary>Statements whose text contains this fragment fail with a SQL error.</summary>
        public string FailOn;
        /// <summary>Statements for which this answers true fail with a SQL error.</summary>
        public Func<SqlCall, bool> Refuse;
        /// <summary>Asked first for each statement: the rows to answer with (with its parameter values at hand), or null.</summary>
        public Func<SqlCall, DataTable> Responder;

        public FakeSqlServer()
        {
            // Port 0 lets the operating system choose a free loopback port, read back through
            // Port.
            _listener = new TcpListener(IPAddress.Loopback, 0);
            _listener.Start();
            // A background thread, so a server that is never disposed does not keep the test
            // process alive.
            new Thread(AcceptLoop) { IsBackground = true }.Start();
        }

        public int Port { get { return ((IPEndPoint)_listener.LocalEndpoint).Port; } }

        public string ConnectionString
        {
            // Encrypt=false goes with the prelogin reply that declares encryption unsupported.
            // Pooling=false makes each SqlConnection open its own TCP connection to this listener.
            // The credentials are never checked, because every login gets the same success reply.
            get { return "Data Source=127.0.0.1," + Port + ";Initial Catalog=Court;User ID=court;Password=secret;Pooling=false;Encrypt=false;ConnectRetryCount=0;Connect Timeout=10"; }
        }

        /// <summary>Rows returned for every statement (or procedure "EXEC name") whose text contains the fragment.</summary>
        public void AddResult(string textContains, DataTable table)
        {
            lock (_results) _results.Add(new KeyValuePair<string, DataTable>(textContains, table));
        }

        public List<SqlCall> Calls
        {
            // Returns a copy taken under the lock, so a test can enumerate it while connection
            // threads keep recording.
            get { lock (_calls) return new List<SqlCall>(_calls); }
        }

        public void Dispose()
        {
            _stopped = true;
            // Stopping the listener makes the pending AcceptTcpClient throw, which ends
            // AcceptLoop. Connections already accepted keep being served until their client closes
            // them.
            _listener.Stop();
        }

        private void AcceptLoop()
        {
            while (!_stopped)
            {
                TcpClient client;
                try { client = _listener.AcceptTcpClient(); }
                catch { return; }
                client.NoDelay = true; // each reply goes out at once (no Nagle wait per statement)
                // One thread per connection, so several open connections are answered at once.
                new Thread(() => Serve(client)) { IsBackground = true }.Start();
            }
        }

        /// <summary>
        /// Reads one request message at a time and sends exactly one reply message for it. The
        /// packet type picks the handler, and any other type gets an empty DONE. The loop ends when
        /// the stream closes mid-message or the socket fails, and the using then closes the client.
        /// </summary>
        private void Serve(TcpClient client)
        {
            using (client)
            {
                NetworkStream stream = client.GetStream();
                try
                {
                    while (true)
                    {
                        byte packetType;
                        byte[] payload = ReadMessage(stream, out packetType);
                        if (payload == null) return;
                        switch (packetType)
                        {
                            case 0x12: Send(stream, PreLoginResponse()); break;
                            case 0x10: Send(stream, LoginResponse()); break;
                            case 0x01: Send(stream, Respond(ReadBatch(payload), false)); break;
                            case 0x03: Send(stream, Respond(ReadRpc(payload), true)); break;
                            case 0x0E: Send(stream, Transaction(payload)); break;
                            default: Send(stream, Done(0xFD, 0, 0)); break;
                        }
                    }
                }
                catch (IOException) { }
                catch (ObjectDisposedException) { }
            }
        }

        /// <summary>
        /// Stream.Read may return fewer bytes than asked, so it loops until count bytes arrive. It
        /// returns null if the stream ends first.
        /// </summary>
        private static byte[] ReadExact(Stream s, int count)
        {
            byte[] buf = new byte[count];
            int got = 0;
            while (got < count)
            {
                int n = s.Read(buf, got, count - got);
                if (n <= 0) return null;
                got += n;
            }
            return buf;
        }

        /// <summary>
        /// Each packet has an 8-byte header whose big-endian length at bytes 2–3 includes the
        /// header itself. A length of 100 therefore means 92 body bytes. Bodies are concatenated
        /// until a header has the end-of-message bit 0x01 set, and the last header's type is
        /// returned.
        /// </summary>
        private static byte[] ReadMessage(Stream s, out byte packetType)
        {
            packetType = 0;
            MemoryStream all = new MemoryStream();
            while (true)
            {
                byte[] header = ReadExact(s, 8);
                if (header == null) return null;
                packetType = header[0];
                int length = (header[2] << 8) | header[3];
                byte[] body = ReadExact(s, length - 8);
                if (body == null) return null;
                all.Write(body, 0, body.Length);
                if ((header[1] & 0x01) != 0) break;
            }
            return all.ToArray();
        }

        /// <summary>
        /// Splits the reply into packets of at most 4088 body bytes, so each packet with its header
        /// is 4096 bytes, the packet size LoginResponse announces. A 10,000-byte reply goes out as
        /// 4088, 4088 and 1824 bytes, and only the third header has the end-of-message status 1.
        /// Packet ids count from 1 and wrap after 255 to 0.
        /// </summary>
        private static void Send(Stream s, byte[] payload)
        {
            const int MaxBody = 4088;
            int offset = 0;
            byte packetId = 1;
            while (true)
            {
                int size = Math.Min(MaxBody, payload.Length - offset);
                bool last = offset + size >= payload.Length;
                byte[] header = { 0x04, (byte)(last ? 1 : 0), (byte)((size + 8) >> 8), (byte)((size + 8) & 0xFF), 0, 0x33, packetId, 0 };
                s.Write(header, 0, 8);
                s.Write(payload, offset, size);
                offset += size;
                packetId = (byte)((packetId + 1) & 0xFF);
                if (last) break;
            }
            s.Flush();
        }

        private SqlCall ReadBatch(byte[] payload)
        {
            // The leading ALL_HEADERS length counts its own four bytes, so the UTF-16 statement
            // text starts right at that offset and runs to the end.
            int headersLength = BitConverter.ToInt32(payload, 0);
            SqlCall c = new SqlCall { Text = Encoding.Unicode.GetString(payload, headersLength, payload.Length - headersLength) };
            Record(c);
            return c;
        }

        private SqlCall ReadRpc(byte[] payload)
        {
            BinaryReader r = new BinaryReader(new MemoryStream(payload), Encoding.Unicode);
            int headersLength = r.ReadInt32();
            r.BaseStream.Position = headersLength;
            // A name length of 0xFFFF means a numeric procedure id follows instead of a name; id
            // 10 is sp_executesql.
            ushort nameLength = r.ReadUInt16();
            string procName;
            if (nameLength == 0xFFFF)
            {
                ushort procId = r.ReadUInt16();
                procName = procId == 10 ? "sp_executesql" : "proc#" + procId;
            }
            else
            {
                procName = Encoding.Unicode.GetString(r.ReadBytes(nameLength * 2));
            }
            r.ReadUInt16(); // option flags
            SqlCall c = new SqlCall();
            int index = 0;
            while (r.BaseStream.Position < r.BaseStream.Length)
            {
                // The name length byte counts UTF-16 characters, hence the doubling.
                string paramName = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2));
                r.ReadByte(); // status
                object value;
                // Reading stops at the first parameter whose type TryReadValue does not handle, so
                // later parameters are not recorded.
                if (!TryReadValue(r, out value)) break;
                if (procName == "sp_executesql" && index == 0) c.Text = Convert.ToString(value);
                else if (procName == "sp_executesql" && index == 1) c.Declarations = Convert.ToString(value);
                else c.Values[paramName] = value;
                index++;
            }
            // Any procedure other than sp_executesql is recorded as "EXEC name", and AddResult
            // fragments and the tests match on that text.
            if (procName != "sp_executesql") c.Text = "EXEC " + procName;
            Record(c);
            return c;
        }

        /// <summary>Reads TYPE_INFO and the value of the parameter types the code under test sends.</summary>
        private static bool TryReadValue(BinaryReader r, out object value)
        {
            value = null;
            byte typeId = r.ReadByte();
            switch (typeId)
            {
                case 0xE7: case 0xEF: case 0xA7: case 0xAF: // nvarchar, nchar, varchar, char
                {
                    // A maximum length of 0xFFFF marks a (max) type sent as a partial-length
                    // value. An 8-byte total comes first, with all ones meaning NULL, followed by
                    // length-prefixed chunks that end with a zero-length chunk.
                    ushort maxLength = r.ReadUInt16();
                    r.ReadBytes(5); // collation
                    bool unicode = typeId == 0xE7 || typeId == 0xEF;
                    byte[] data;
                    if (maxLength == 0xFFFF)
                    {
                        ulong total = r.ReadUInt64();
                        if (total == 0xFFFFFFFFFFFFFFFFUL) { value = DBNull.Value; return true; }
                        MemoryStream ms = new MemoryStream();
                        while (true)
                        {
                            int chunk = r.ReadInt32();
                            if (chunk == 0) break;
                            ms.Write(r.ReadBytes(chunk), 0, chunk);
                        }
                        data = ms.ToArray();
                    }
                    else
                    {
                        // The short form uses a 2-byte length, where 0xFFFF means NULL.
                        ushort length = r.ReadUInt16();
                        if (length == 0xFFFF) { value = DBNull.Value; return true; }
                        data = r.ReadBytes(length);
                    }
                    // The two N types are UTF-16; the others are decoded as ASCII.
                    value = unicode ? Encoding.Unicode.GetString(data) : Encoding.ASCII.GetString(data);
                    return true;
                }
                case 0x26: case 0x68: case 0x6D: // intn, bitn, fltn
                {
                    r.ReadByte(); // max length
                    // The actual length picks the width: 0 is NULL, 1 is read as a byte (so a bit
                    // value arrives as a byte), and 4 or 8 is a float for the float type and an
                    // integer otherwise.
                    byte length = r.ReadByte();
                    switch (length)
                    {
                        case 0: value = DBNull.Value; break;
                        case 1: value = r.ReadByte(); break;
                        case 2: value = r.ReadInt16(); break;
                        case 4: value = typeId == 0x6D ? (object)r.ReadSingle() : r.ReadInt32(); break;
                        case 8: value = typeId == 0x6D ? (object)r.ReadDouble() : r.ReadInt64(); break;
                    }
                    return true;
                }
                case 0x6F: // datetimen
                {
                    r.ReadByte(); // max length
                    byte length = r.ReadByte();
                    if (length == 0) { value = DBNull.Value; return true; }
                    // Eight bytes are days since 1900-01-01 plus 1/300-second ticks, so 10,800,000
                    // ticks become 36,000,000 ms, which is 10:00:00. The short form is days plus
                    // minutes.
                    if (length == 8)
                    {
                        int days = r.ReadInt32();
                        uint ticks = r.ReadUInt32();
                        value = new DateTime(1900, 1, 1).AddDays(days).AddMilliseconds(Math.Round(ticks / 0.3));
                    }
                    else
                    {
                        ushort days = r.ReadUInt16();
                        ushort minutes = r.ReadUInt16();
                        value = new DateTime(1900, 1, 1).AddDays(days).AddMinutes(minutes);
                    }
                    return true;
                }
                default:
                    // Returning false makes ReadRpc stop reading parameters.
                    return false;
            }
        }

        private void Record(SqlCall c)
        {
            lock (_calls) _calls.Add(c);
        }

        /// <summary>
        /// Failure is checked first, through FailOn or Refuse. The answer then comes from the
        /// Responder, then from the last AddResult fragment found in the bare text, then, for a
        /// SELECT, from an empty one-column table. An RPC that gets no table is treated as a plain
        /// procedure call.
        /// </summary>
        private byte[] Respond(SqlCall c, bool isRpc)
        {
            MemoryStream ms = new MemoryStream();
            string text = c.Text.Trim();
            string bare = text;
            foreach (string prefix in new[] { "SET NOCOUNT ON;", "SET NOCOUNT OFF;" })
            {
                // Each prefix is removed at most once, in the order listed. "SET NOCOUNT ON;
                // SELECT a FROM t" is matched as "SELECT a FROM t".
                if (bare.StartsWith(prefix, StringComparison.OrdinalIgnoreCase)) bare = bare.Substring(prefix.Length).Trim();
            }
            if ((FailOn != null && bare.IndexOf(FailOn, StringComparison.OrdinalIgnoreCase) >= 0) || (Refuse != null && Refuse(c)))
            {
                // An error token followed by a done token with the error bit 0x2: DONEPROC for an
                // RPC and DONE for a batch.
                WriteError(ms, "Fake failure for " + FailOn);
                byte[] e = Done((byte)(isRpc ? 0xFE : 0xFD), 0x2, 0);
                ms.Write(e, 0, e.Length);
                return ms.ToArray();
            }
            int resultRows = -1;
            DataTable t = Responder != null ? Responder(c) : null;
            if (t == null)
            lock (_results)
            {
                foreach (KeyValuePair<string, DataTable> kv in _results)
                {
                    // There is no break, so when several fragments match, the one added last wins.
                    if (bare.IndexOf(kv.Key, StringComparison.OrdinalIgnoreCase) >= 0) t = kv.Value;
                }
            }
            // An unmatched SELECT still gets a result set, one int column named Value and no rows,
            // so a reader sees an empty result rather than none.
            if (t == null && bare.StartsWith("SELECT", StringComparison.OrdinalIgnoreCase))
            {
                t = new DataTable();
                t.Columns.Add("Value", typeof(int));
            }
            if (t != null)
            {
                WriteTable(ms, t);
                resultRows = t.Rows.Count;
            }

            if (isRpc)
            {
                // A procedure call with no rows ends with a return status of 0 and DONEPROC.
                // Otherwise a DONEINPROC comes first, with status 0x11 (more results, count valid)
                // and the table's row count, or RowsAffected when there is no table.
                if (text.StartsWith("EXEC ") && resultRows < 0)
                {
                    ms.Write(ReturnStatus(), 0, 5);
                    byte[] d = Done(0xFE, 0, 0);
                    ms.Write(d, 0, d.Length);
                }
                else
                {
                    byte[] d1 = Done(0xFF, 0x11, resultRows >= 0 ? resultRows : RowsAffected);
                    ms.Write(d1, 0, d1.Length);
                    ms.Write(ReturnStatus(), 0, 5);
                    byte[] d2 = Done(0xFE, 0, 0);
                    ms.Write(d2, 0, d2.Length);
                }
            }
            else
            {
                // A batch gets a single DONE with the count-valid bit 0x10 and the same row count
                // rule.
                byte[] d = Done(0xFD, 0x10, resultRows >= 0 ? resultRows : RowsAffected);
                ms.Write(d, 0, d.Length);
            }
            return ms.ToArray();
        }

        /// <summary>TM requests: begin (5), commit (7) and rollback (8) answer with the matching ENVCHANGE.</summary>
        private byte[] Transaction(byte[] payload)
        {
            // The request type is the 2-byte value right after ALL_HEADERS.
            int headersLength = BitConverter.ToInt32(payload, 0);
            ushort request = BitConverter.ToUInt16(payload, headersLength);
            MemoryStream ms = new MemoryStream();
            BinaryWriter w = new BinaryWriter(ms);
            // An 8-byte transaction descriptor holding 1; BEGIN sends it as the new value, and
            // COMMIT and ROLLBACK send it as the old value.
            byte[] descriptor = { 1, 0, 0, 0, 0, 0, 0, 0 };
            if (request == 5)
            {
                Record(new SqlCall { Text = "BEGIN TRAN" });
                // ENVCHANGE type 8 with length 11: type byte, new length 8, the descriptor, and an
                // empty old value.
                w.Write((byte)0xE3); w.Write((ushort)(1 + 1 + 8 + 1)); w.Write((byte)8); w.Write((byte)8); w.Write(descriptor); w.Write((byte)0);
            }
            else if (request == 7 || request == 8)
            {
                Record(new SqlCall { Text = request == 7 ? "COMMIT TRAN" : "ROLLBACK TRAN" });
                // ENVCHANGE type 9 for commit or 10 for rollback, with an empty new value and the
                // descriptor as the old value.
                w.Write((byte)0xE3); w.Write((ushort)(1 + 1 + 1 + 8)); w.Write((byte)(request == 7 ? 9 : 10)); w.Write((byte)0); w.Write((byte)8); w.Write(descriptor);
            }
            w.Flush();
            byte[] d = Done(0xFD, 0, 0);
            ms.Write(d, 0, d.Length);
            return ms.ToArray();
        }

        /// <summary>
        /// Writes an ERROR token with number 50000, state 1 and class 16; SqlClient raises a
        /// SqlException for a class this high. The length covers every field after it. The message
        /// length is in characters, the server name length 7 matches "FakeSQL", the procedure name
        /// is empty and the line number is 1.
        /// </summary>
        private static void WriteError(MemoryStream ms, string message)
        {
            byte[] text = Encoding.Unicode.GetBytes(message);
            byte[] server = Encoding.Unicode.GetBytes("FakeSQL");
            BinaryWriter w = new BinaryWriter(ms);
            w.Write((byte)0xAA);
            w.Write((ushort)(4 + 1 + 1 + 2 + text.Length + 1 + server.Length + 1 + 4));
            w.Write(50000);
            w.Write((byte)1);
            w.Write((byte)16);
            w.Write((ushort)message.Length); w.Write(text);
            w.Write((byte)7); w.Write(server);
            w.Write((byte)0);
            w.Write(1);
            w.Flush();
        }

        /// <summary>
        /// Thirteen bytes: token, 2-byte status, a zero current-command value and an 8-byte row
        /// count.
        /// </summary>
        private static byte[] Done(byte token, ushort status, long rowCount)
        {
            MemoryStream ms = new MemoryStream();
            BinaryWriter w = new BinaryWriter(ms);
            w.Write(token);
            w.Write(status);
            w.Write((ushort)0);
            w.Write(rowCount);
            w.Flush();
            return ms.ToArray();
        }

        private static byte[] ReturnStatus()
        {
            // A RETURNSTATUS token followed by the 4-byte status 0.
            return new byte[] { 0x79, 0, 0, 0, 0 };
        }

        /// <summary>
        /// Sent in the metadata of every string column and in the login reply.
        /// </summary>
        private static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

        /// <summary>
        /// Writes column metadata and then one ROW token per row. Int32, Int16, Decimal, Boolean,
        /// DateTime and Double get their own nullable types, with decimals as (18,4). Every other
        /// column type goes out as an nvarchar with an 8000-byte maximum. Column names are written
        /// with a one-byte character count.
        /// </summary>
        private static void WriteTable(MemoryStream ms, DataTable t)
        {
            BinaryWriter w = new BinaryWriter(ms);
            w.Write((byte)0x81);
            w.Write((ushort)t.Columns.Count);
            foreach (DataColumn col in t.Columns)
            {
                w.Write(0u); // user type
                w.Write((ushort)1); // nullable
                switch (Type.GetTypeCode(col.DataType))
                {
                    case TypeCode.Int32: w.Write((byte)0x26); w.Write((byte)4); break;
                    case TypeCode.Int16: w.Write((byte)0x26); w.Write((byte)2); break;
                    case TypeCode.Decimal: w.Write((byte)0x6A); w.Write((byte)9); w.Write((byte)18); w.Write((byte)4); break; // decimaln(18,4)
                    case TypeCode.Boolean: w.Write((byte)0x68); w.Write((byte)1); break;
                    case TypeCode.DateTime: w.Write((byte)0x6F); w.Write((byte)8); break;
                    case TypeCode.Double: w.Write((byte)0x6D); w.Write((byte)8); break;
                    default: w.Write((byte)0xE7); w.Write((ushort)8000); w.Write(Collation); break;
                }
                w.Write((byte)col.ColumnName.Length);
                w.Write(Encoding.Unicode.GetBytes(col.ColumnName));
            }
            foreach (DataRow row in t.Rows)
            {
                w.Write((byte)0xD1);
                foreach (DataColumn col in t.Columns)
                {
                    object v = row[col];
                    bool isNull = v == null || v == DBNull.Value;
                    switch (Type.GetTypeCode(col.DataType))
                    {
                        case TypeCode.Int32:
                            if (isNull) w.Write((byte)0); else { w.Write((byte)4); w.Write((int)v); }
                            break;
                        case TypeCode.Int16:
                            if (isNull) w.Write((byte)0); else { w.Write((byte)2); w.Write((short)v); }
                            break;
                        // With scale 4, 150000.00m is sent as sign 1 and 1,500,000,000, and -12.5m
                        // as sign 0 and 125,000.
                        case TypeCode.Decimal:
                            // sign byte (1 = positive), then the value times 10^scale as a little-endian 8-byte integer
                            if (isNull) w.Write((byte)0);
                            else { decimal d = (decimal)v; w.Write((byte)9); w.Write((byte)(d < 0 ? 0 : 1)); w.Write((long)(Math.Abs(d) * 10000m)); }
                            break;
                        case TypeCode.Boolean:
                            if (isNull) w.Write((byte)0); else { w.Write((byte)1); w.Write((byte)((bool)v ? 1 : 0)); }
                            break;
                        // Days since 1900-01-01, then milliseconds of the day times 0.3 as
                        // 1/300-second ticks. 2024-01-01 10:00 becomes 45,290 days and 10,800,000
                        // ticks.
                        case TypeCode.DateTime:
                            if (isNull) w.Write((byte)0);
                            else
                            {
                                DateTime d = (DateTime)v;
                                w.Write((byte)8);
                                w.Write((int)(d.Date - new DateTime(1900, 1, 1)).TotalDays);
                                w.Write((uint)Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3));
                            }
                            break;
                        case TypeCode.Double:
                            if (isNull) w.Write((byte)0); else { w.Write((byte)8); w.Write((double)v); }
                            break;
                        // Strings and any type without its own case, for example long, are sent as
                        // invariant-culture UTF-16 text with a byte-length prefix. 0xFFFF marks
                        // NULL.
                        default:
                            if (isNull) w.Write((ushort)0xFFFF);
                            else
                            {
                                byte[] b = Encoding.Unicode.GetBytes(Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture));
                                w.Write((ushort)b.Length);
                                w.Write(b);
                            }
                            break;
                    }
                }
            }
            w.Flush();
        }

        private static byte[] PreLoginResponse()
        {
            // options: VERSION(6) ENCRYPTION(1)=not supported INSTOPT(1) THREADID(4) MARS(1)
            List<byte[]> data = new List<byte[]>
            {
                new byte[] { 15, 0, 7, 0xD0, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[] { 0, 0, 0, 0 }, new byte[] { 0 }
            };
            MemoryStream ms = new MemoryStream();
            // The option table has five 5-byte entries plus the 0xFF terminator, so data starts at
            // offset 26. VERSION sits at 26, ENCRYPTION at 32, INSTOPT at 33, THREADID at 34 and
            // MARS at 38.
            int offset = data.Count * 5 + 1;
            for (int i = 0; i < data.Count; i++)
            {
                // The option token is the list index, so the list must stay in the order given in
                // the comment above.
                ms.WriteByte((byte)i);
                ms.WriteByte((byte)(offset >> 8)); ms.WriteByte((byte)(offset & 0xFF));
                ms.WriteByte((byte)(data[i].Length >> 8)); ms.WriteByte((byte)(data[i].Length & 0xFF));
                offset += data[i].Length;
            }
            ms.WriteByte(0xFF);
            foreach (byte[] d in data) ms.Write(d, 0, d.Length);
            return ms.ToArray();
        }

        /// <summary>
        /// Accepts any login. It sends ENVCHANGEs for the database "Court" (length counted in
        /// characters), the collation, and a packet size of 4096 (new and old), which is the size
        /// Send splits to. These are followed by a LOGINACK naming "FakeSQL" and a DONE.
        /// </summary>
        private static byte[] LoginResponse()
        {
            MemoryStream ms = new MemoryStream();
            BinaryWriter w = new BinaryWriter(ms);
            byte[] db = Encoding.Unicode.GetBytes("Court");
            w.Write((byte)0xE3); w.Write((ushort)(1 + 1 + db.Length + 1)); w.Write((byte)1); w.Write((byte)5); w.Write(db); w.Write((byte)0);
            w.Write((byte)0xE3); w.Write((ushort)(1 + 1 + 5 + 1)); w.Write((byte)7); w.Write((byte)5); w.Write(Collation); w.Write((byte)0);
            byte[] ps = Encoding.Unicode.GetBytes("4096");
            byte[] old = Encoding.Unicode.GetBytes("4096");
            w.Write((byte)0xE3); w.Write((ushort)(1 + 1 + ps.Length + 1 + old.Length)); w.Write((byte)4); w.Write((byte)4); w.Write(ps); w.Write((byte)4); w.Write(old);
            byte[] prog = Encoding.Unicode.GetBytes("FakeSQL");
            w.Write((byte)0xAD); w.Write((ushort)(1 + 4 + 1 + prog.Length + 4));
            w.Write((byte)1); w.Write(new byte[] { 0x74, 0, 0, 4 });
            w.Write((byte)7); w.Write(prog);
            w.Write(new byte[] { 15, 0, 7, 0xD0 });
            w.Flush();
            byte[] d = Done(0xFD, 0, 0);
            ms.Write(d, 0, d.Length);
            return ms.ToArray();
        }
    }
}
