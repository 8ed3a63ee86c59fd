// Stands in for SQL Server's network side: speaks TDS 7.4 with one SqlClient connection
// (PRELOGIN without encryption, LOGIN7, SQL batches, RPC sp_executesql) and answers with the
// tokens SqlClient reads (LOGINACK, ENVCHANGE, COLMETADATA, ROW, DONE, ERROR).
using System.Net.Sockets;
using System.Numerics;
using System.Text;

namespace SqlServerStandIn;

/// <summary>
/// Serves one client connection. Run reads whole TDS messages packet by packet and picks a handler
/// by message type. Each handler writes response tokens through the shared writer into output, and
/// Send cuts that into packets of the negotiated size and then clears it. Login has to come first
/// because it creates the engine that batches and RPCs run on, and Answer rewinds output to the
/// last complete result when the work throws.
/// </summary>
class Session
{
    static int lastSpid = 50;
    static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };   // SQL_Latin1_General_CP1_CI_AS
    static readonly DateTime Epoch = new(1900, 1, 1);

    readonly TcpClient client;
    readonly Stream net;
    readonly int spid = Interlocked.Increment(ref lastSpid);
    readonly MemoryStream output = new();
    readonly BinaryWriter w;
    int packetSize = 4096;
    Engine engine;

    public Session(TcpClient client)
    {
        this.client = client;
        client.NoDelay = true;   // answers are small: don't wait for the client's delayed ACK
        net = client.GetStream();
        w = new BinaryWriter(output, Encoding.Unicode);
    }

    public void Run()
    {
        try
        {
            while (Read() is var (type, msg) && msg != null)
            {
                switch (type)
                {
                    case 0x12: PreLogin(); break;
                    case 0x10: if (!Login(msg)) return; break;
                    case 0x01: int h = BitConverter.ToInt32(msg, 0); Answer(false, emit => engine.Run(Encoding.Unicode.GetString(msg, h, msg.Length - h), null, emit)); break;
                    case 0x03: Rpc(msg); break;
                    case 0x06: Done(0xFD, 0x20, 0, -1); Send(); break;   // attention: the request has long been answered
                    default: Error(new SqlError(0, $"TDS message type {type} is not served here.")); Done(0xFD, 0x02, 0, -1); Send(); break;
                }
            }
        }
        catch (Exception) { }   // the client went away or sent what this server can't read: drop the connection
        finally
        {
            engine?.Dispose();
            client.Close();
        }
    }

    /// <summary>One client message (all its packets); null at end of stream.</summary>
    (byte, byte[]) Read()
    {
        var body = new MemoryStream();
        var head = new byte[8];
        while (true)
        {
            if (!Fill(head)) return (0, null);
            var part = new byte[((head[2] << 8) | head[3]) - 8];
            if (!Fill(part)) return (0, null);
            body.Write(part);
            if ((head[1] & 1) != 0) return (head[0], body.ToArray());
        }
    }

    bool Fill(byte[] buffer)
    {
        for (int at = 0, n; at < buffer.Length; at += n)
            if ((n = net.Read(buffer, at, buffer.Length - at)) <= 0) return false;
        return true;
    }

    /// <summary>Sends what was written to output as tabular-result packets.</summary>
    void Send()
    {
        var data = output.ToArray();
        output.SetLength(0);
        byte id = 1;
        int at = 0;
        do
        {
            int n = Math.Min(packetSize - 8, data.Length - at);
            bool last = at + n == data.Length;
            var packet = new byte[n + 8];
            new byte[] { 0x04, (byte)(last ? 1 : 0), (byte)((n + 8) >> 8), (byte)(n + 8), (byte)(spid >> 8), (byte)spid, id++, 0 }.CopyTo(packet, 0);
            Array.Copy(data, at, packet, 8, n);
            net.Write(packet);
            at += n;
        } while (at < data.Length);
        net.Flush();
    }

    void PreLogin()
    {
        var options = new (byte Token, byte[] Data)[]
        {
            (0, new byte[] { 15, 0, 0x07, 0xD0, 0, 0 }),   // version 15.0.2000
            (1, new byte[] { 2 }),                           // encryption: not supported
            (2, new byte[] { 0 }),                           // instance: ok
            (4, new byte[] { 0 }),                           // MARS: off
        };
        int offset = options.Length * 5 + 1;
        foreach (var o in options)
        {
            w.Write(o.Token); BigEndian(offset); BigEndian(o.Data.Length);
            offset += o.Data.Length;
        }
        w.Write((byte)0xFF);
        foreach (var o in options) w.Write(o.Data);
        Send();
    }

    void BigEndian(int n) { w.Write((byte)(n >> 8)); w.Write((byte)n); }

    bool Login(byte[] msg)
    {
        string Field(int at, bool password = false)
        {
            int offset = BitConverter.ToUInt16(msg, at), length = BitConverter.ToUInt16(msg, at + 2) * 2;
            var bytes = msg.Skip(offset).Take(length).ToArray();
            if (password)   // swap the nibbles back after undoing the XOR with 0xA5
                for (int i = 0; i < bytes.Length; i++) { int b = bytes[i] ^ 0xA5; bytes[i] = (byte)((b << 4) | (b >> 4)); }
            return Encoding.Unicode.GetString(bytes);
        }
        int asked = BitConverter.ToInt32(msg, 8);
        if (asked >= 512 && asked <= 32767) packetSize = asked;
        string user = Field(40), password = Field(44, true), database = Field(68);
        try
        {
            string set = Catalogs.Password(user);
            if (set != null && set != password) throw new SqlError(18456, $"Login failed for user '{user}'.", 14);
            engine = new Engine(database == "" ? "master" : database, user);
        }
        catch (SqlError e)
        {
            Error(e);
            if (e.Number != 18456) Error(new SqlError(18456, $"Login failed for user '{user}'.", 14));
            Done(0xFD, 0x02, 0, -1);
            Send();
            return false;
        }
        EnvChange(1, engine.Database, "master");
        w.Write((byte)0xE3); w.Write((ushort)(3 + Collation.Length)); w.Write((byte)7); w.Write((byte)Collation.Length); w.Write(Collation); w.Write((byte)0);
        EnvChange(4, packetSize.ToString(), "4096");
        const string program = "SqlServerStandIn";
        w.Write((byte)0xAD); w.Write((ushort)(1 + 4 + 1 + program.Length * 2 + 4));
        w.Write((byte)1); w.Write(new byte[] { 0x74, 0, 0, 4 });   // TDS 7.4
        BVarChar(program);
        w.Write(new byte[] { 15, 0, 0x07, 0xD0 });
        Done(0xFD, 0, 0, -1);
        Send();
        return true;
    }

    /// <summary>RPC: sp_executesql with its parameters, or a procedure called by name.</summary>
    void Rpc(byte[] msg) => Answer(true, emit =>
    {
        int at = BitConverter.ToInt32(msg, 0);
        int length = BitConverter.ToUInt16(msg, at);
        at += 2;
        string proc;
        if (length == 0xFFFF) { proc = BitConverter.ToUInt16(msg, at) == 10 ? "sp_executesql" : "#" + BitConverter.ToUInt16(msg, at); at += 2; }
        else { proc = Encoding.Unicode.GetString(msg, at, length * 2); at += length * 2; }
        at += 2;   // option flags
        var values = new List<(string Name, object Value)>();
        // SQL Server runs every RPC in a message that are separated by a batch flag, but here only
        // the first one runs and the rest of the message is ignored.
        while (at < msg.Length && msg[at] != 0x80 && msg[at] != 0xFF)
        {
            string name = Encoding.Unicode.GetString(msg, at + 1, msg[at] * 2);
            at += 1 + msg[at] * 2 + 1;   // name, status flags
            values.Add((name, Value(msg, ref at)));
        }
        // The second sp_executesql parameter, the parameter declarations, is skipped without any
        // check, whereas SQL Server parses it and rejects values that don't match it.
        if (proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
            engine.Run((string)values[0].Value, values.Skip(2).ToDictionary(v => v.Name, v => v.Value, StringComparer.OrdinalIgnoreCase), emit);
        else
            engine.Procedure(proc, values, emit);
    });

    /// <summary>A parameter value (TYPE_INFO and data) as SQLite takes it: long, double,
    /// string (datetimes as 'yyyyMMdd HH:mm:ss'), byte[] or null.</summary>
    static object Value(byte[] m, ref int at)
    {
        byte type = m[at++];
        switch (type)
        {
            case 0x1F: return null;
            case 0x30: case 0x32: return (long)m[at++];
            case 0x34: at += 2; return (long)BitConverter.ToInt16(m, at - 2);
            case 0x38: at += 4; return (long)BitConverter.ToInt32(m, at - 4);
            case 0x7F: at += 8; return BitConverter.ToInt64(m, at - 8);
            case 0x3B: at += 4; return (double)BitConverter.ToSingle(m, at - 4);
            case 0x3E: at += 8; return BitConverter.ToDouble(m, at - 8);
            case 0x3D: at += 8; return DateTime(m, at - 8);
            case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24:   // INTN BITN FLTN MONEYN DATETIMN GUID
            {
                at++;
                int n = m[at++];
                at += n;
                if (n == 0) return null;
                int p = at - n;
                return (type, n) switch
                {
                    (0x26, 1) or (0x68, _) => (long)m[p],
                    (0x26, 2) => (long)BitConverter.ToInt16(m, p),
                    (0x26, 4) => (long)BitConverter.ToInt32(m, p),
                    (0x26, _) => BitConverter.ToInt64(m, p),
                    (0x6D, 4) => (double)BitConverter.ToSingle(m, p),
                    (0x6D, _) => BitConverter.ToDouble(m, p),
                    (0x6E, 4) => BitConverter.ToInt32(m, p) / 10000.0,
                    (0x6E, _) => (((long)BitConverter.ToInt32(m, p) << 32) | BitConverter.ToUInt32(m, p + 4)) / 10000.0,
                    (0x6F, 4) => Engine.DateText(Epoch.AddDays(BitConverter.ToUInt16(m, p)).AddMinutes(BitConverter.ToUInt16(m, p + 2))),
                    (0x6F, _) => DateTime(m, p),
                    _ => new Guid(m.AsSpan(p, 16)).ToString(),
                };
            }
            case 0x6A: case 0x6C:   // DECIMALN NUMERICN
            {
                byte scale = m[at + 2];
                at += 3;
                int n = m[at++];
                at += n;
                if (n == 0) return null;
                var magnitude = new BigInteger(m.AsSpan(at - n + 1, n - 1), isUnsigned: true);
                // DECIMAL and NUMERIC parameters become doubles here, so digits beyond double
                // precision are lost, whereas SQL Server keeps the exact value.
                return (m[at - n] == 1 ? 1 : -1) * (double)magnitude / Math.Pow(10, scale);
            }
            case 0x28: case 0x29: case 0x2A: case 0x2B:   // DATEN TIMEN DATETIME2N DATETIMEOFFSETN
            {
                byte scale = type == 0x28 ? (byte)0 : m[at++];
                int n = m[at++];
                at += n;
                if (n == 0) return null;
                int p = at - n, timeBytes = type == 0x28 ? 0 : type == 0x2B ? n - 5 : type == 0x29 ? n : n - 3;
                long time = 0;
                for (int i = timeBytes - 1; i >= 0; i--) time = (time << 8) | m[p + i];
                var d = type == 0x29 ? new DateTime(1900, 1, 1) : new DateTime(1, 1, 1).AddDays(m[p + timeBytes] | m[p + timeBytes + 1] << 8 | m[p + timeBytes + 2] << 16);
                return Engine.DateText(d.AddTicks(time * (long)Math.Pow(10, 7 - scale)));
            }
            case 0xA5: case 0xA7: case 0xAD: case 0xAF: case 0xE7: case 0xEF:   // (N)VARCHAR (N)CHAR VARBINARY BINARY
            {
                int max = BitConverter.ToUInt16(m, at);
                at += 2;
                bool chars = type != 0xA5 && type != 0xAD;
                if (chars) at += 5;
                byte[] data;
                if (max == 0xFFFF)   // PLP chunks
                {
                    long total = BitConverter.ToInt64(m, at);
                    at += 8;
                    if (total == -1) return null;
                    var all = new MemoryStream();
                    for (int n; (n = BitConverter.ToInt32(m, at)) != 0; at += 4 + n) all.Write(m, at + 4, n);
                    at += 4;
                    data = all.ToArray();
                }
                else
                {
                    int n = BitConverter.ToUInt16(m, at);
                    at += 2;
                    if (n == 0xFFFF) return null;
                    data = m.AsSpan(at, n).ToArray();
                    at += n;
                }
                return !chars ? data : type == 0xE7 || type == 0xEF ? Encoding.Unicode.GetString(data) : Encoding.Latin1.GetString(data);
            }
            case 0x22: case 0x23: case 0x63:   // IMAGE TEXT NTEXT
            {
                at += type == 0x22 ? 4 : 9;
                int n = BitConverter.ToInt32(m, at);
                at += 4;
                if (n == -1) return null;
                at += n;
                var data = m.AsSpan(at - n, n).ToArray();
                return type == 0x22 ? data : type == 0x63 ? Encoding.Unicode.GetString(data) : Encoding.Latin1.GetString(data);
            }
            default:
                throw new SqlError(8016, $"Parameter type 0x{type:X2} is not served here.");
        }
    }

    static string DateTime(byte[] m, int p) =>
        Engine.DateText(Epoch.AddDays(BitConverter.ToInt32(m, p)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(m, p + 4) / 0.3)));

    /// <summary>Runs the work and answers with its results; the first error ends the answer.
    /// In an RPC the statements end with DONEINPROC, then RETURNSTATUS and DONEPROC.</summary>
    void Answer(bool rpc, Action<Action<Result>> work)
    {
        long mark = 0;
        byte done = rpc ? (byte)0xFF : (byte)0xFD;
        try
        {
            work(r =>
            {
                mark = output.Length;
                if (r.Database != null) EnvChange(1, r.Database, "");
                if (r.Columns != null)
                {
                    ColMetadata(r.Columns);
                    foreach (var row in r.Rows)
                    {
                        w.Write((byte)0xD1);
                        for (int i = 0; i < row.Length; i++) Write(r.Columns[i], row[i]);
                    }
                }
                Done(done, (ushort)(0x01 | (r.Count >= 0 ? 0x10 : 0)), (ushort)(r.Columns != null ? 0xC1 : 0), r.Count);
                mark = output.Length;
            });
            // The return status is always 0 here, whereas SQL Server sends the value the procedure
            // returned.
            if (rpc) { w.Write((byte)0x79); w.Write(0); }
            Done(rpc ? (byte)0xFE : (byte)0xFD, 0, 0, -1);
        }
        catch (Exception e)
        {
            // SQL Server carries on with the batch after many statement-level errors, but here any
            // exception stops the rest of the work.
            output.SetLength(mark);   // drop a half-written result
            output.Position = mark;
            Error(e as SqlError ?? new SqlError(50000, e.Message));
            Done(rpc ? (byte)0xFE : (byte)0xFD, 0x02, 0, -1);
        }
        Send();
    }

    void ColMetadata(List<Column> columns)
    {
        w.Write((byte)0x81);
        w.Write((ushort)columns.Count);
        foreach (var c in columns)
        {
            w.Write(0);                  // user type
            // Every column is declared nullable here, whereas SQL Server reports each column's
            // real nullability.
            w.Write((ushort)0x0009);     // nullable, updatable unknown
            switch (c.Type)
            {
                case "nvarchar": w.Write((byte)0xE7); w.Write((ushort)(c.Max ? 0xFFFF : 8000)); w.Write(Collation); break;
                case "varbinary": w.Write((byte)0xA5); w.Write((ushort)(c.Max ? 0xFFFF : 8000)); break;
                case "bit": w.Write((byte)0x68); w.Write((byte)1); break;
                case "decimal": w.Write((byte)0x6A); w.Write((byte)17); w.Write(c.Precision); w.Write(c.Scale); break;
                case "float": w.Write((byte)0x6D); w.Write((byte)8); break;
                case "datetime": w.Write((byte)0x6F); w.Write((byte)8); break;
                default: w.Write((byte)0x26); w.Write((byte)IntSize(c.Type)); break;
            }
            BVarChar(c.Name);
        }
    }

    static int IntSize(string type) => type switch { "tinyint" => 1, "smallint" => 2, "int" => 4, _ => 8 };

    /// <summary>One value of a ROW, converted from what SQLite held to the column's type.</summary>
    void Write(Column c, object v)
    {
        switch (c.Type)
        {
            case "nvarchar":
            case "varbinary":
                byte[] data = v == null ? null : c.Type == "varbinary" && v is byte[] b ? b
                            : c.Type == "varbinary" ? Encoding.UTF8.GetBytes(Engine.Text(v)) : Encoding.Unicode.GetBytes(Engine.Text(v));
                if (c.Max)
                {
                    w.Write(data == null ? -1L : data.Length);
                    if (data == null) return;
                    if (data.Length > 0) { w.Write(data.Length); w.Write(data); }
                    w.Write(0);
                }
                else if (data == null) w.Write((ushort)0xFFFF);
                else { w.Write((ushort)data.Length); w.Write(data); }
                return;
        }
        if (v == null) { w.Write((byte)0); return; }
        switch (c.Type)
        {
            case "bit": w.Write((byte)1); w.Write((byte)(Engine.ToLong(v) != 0 ? 1 : 0)); break;
            case "float": w.Write((byte)8); w.Write(Engine.ToDouble(v)); break;
            case "decimal":
                decimal d = Math.Round(Engine.ToDecimal(v), c.Scale, MidpointRounding.AwayFromZero);
                var magnitude = new BigInteger(Math.Abs(d) * (decimal)Math.Pow(10, c.Scale));
                var bytes = new byte[16];
                magnitude.TryWriteBytes(bytes, out _, isUnsigned: true);
                w.Write((byte)17); w.Write((byte)(d >= 0 ? 1 : 0)); w.Write(bytes);
                break;
            case "datetime":
                var t = Engine.ToDate(v);
                w.Write((byte)8); w.Write((t.Date - Epoch).Days); w.Write((uint)Math.Round(t.TimeOfDay.TotalMilliseconds * 0.3));
                break;
            default:
                long n = Engine.ToLong(v);
                int size = IntSize(c.Type);
                w.Write((byte)size);
                w.Write(BitConverter.GetBytes(n), 0, size);
                break;
        }
    }

    void Done(byte token, ushort status, ushort command, long count)
    {
        w.Write(token); w.Write(status); w.Write(command); w.Write(Math.Max(count, 0));
    }

    void EnvChange(byte type, string now, string before)
    {
        w.Write((byte)0xE3); w.Write((ushort)(3 + (now.Length + before.Length) * 2)); w.Write(type);
        BVarChar(now); BVarChar(before);
    }

    void Error(SqlError e)
    {
        const string server = "SqlServerStandIn";
        string text = e.Message.Length > 4000 ? e.Message[..4000] : e.Message;
        w.Write((byte)0xAA); w.Write((ushort)(4 + 1 + 1 + 2 + text.Length * 2 + 1 + server.Length * 2 + 1 + 4));
        // The error state is always 1, the procedure name is empty and the line is always 1 here,
        // whereas SQL Server fills in the real state, procedure and line.
        w.Write(e.Number); w.Write((byte)1); w.Write(e.Class);
        w.Write((ushort)text.Length); w.Write(Encoding.Unicode.GetBytes(text));
        BVarChar(server); BVarChar("");
        w.Write(1);   // line
    }

    void BVarChar(string s)
    {
        if (s.Length > 255) s = s[..255];
        w.Write((byte)s.Length); w.Write(Encoding.Unicode.GetBytes(s));
    }
}
