// Stand-in for Microsoft SQL Server: the TDS 7.4 wire protocol as System.Data.SqlClient speaks it
// (pre-login without encryption, SQL login, SQL batches, RPC calls, transaction manager requests).
using System.Buffers.Binary;
using System.Net.Sockets;
using System.Numerics;
using System.Text;

namespace SqlServerStandIn;

/// <summary>A column or parameter type as it goes over the wire.</summary>
public sealed class TdsType
{
    public SqlKind Kind;
    public int MaxLen;          // bytes for strings/binaries (0xFFFF = max), size for fixed types
    public byte Precision = 18, Scale;
    public bool Plp => (Kind == SqlKind.NVarChar || Kind == SqlKind.VarBinary) && MaxLen == 0xFFFF;

    public static TdsType Of(SqlType t)
    {
        switch (t.Kind)
        {
            case SqlKind.NVarChar:
                return new TdsType { Kind = t.Kind, MaxLen = t.Length <= 0 || t.Length > 4000 ? 0xFFFF : t.Length * 2 };
            case SqlKind.VarBinary:
                return new TdsType { Kind = t.Kind, MaxLen = t.Length <= 0 || t.Length > 8000 ? 0xFFFF : t.Length };
            case SqlKind.Decimal:
                return new TdsType { Kind = t.Kind, MaxLen = 17, Precision = (byte)t.Precision, Scale = (byte)t.Scale };
            default:
                return new TdsType { Kind = t.Kind, MaxLen = t.Size };
        }
    }
}

public sealed class RpcParam
{
    public string Name;
    public bool Output;
    public TdsType WireType;
    public SqlType Type;
    public object Value;   // engine form (long, double, string, byte[], DBNull)
}

/// <summary>Writes the tokens of one reply into a buffer that goes out as packets.</summary>
public sealed class TdsWriter
{
    readonly MemoryStream _ms = new();
    /// <summary>
    /// Every column, database and login gets this one fixed collation in this stub, unlike SQL
    /// Server, which sends the collation of each column or database.
    /// </summary>
    public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

    public int Length => (int)_ms.Length;
    public byte[] ToArray() => _ms.ToArray();
    public void Byte(int b) => _ms.WriteByte((byte)b);
    public void Bytes(byte[] b) => _ms.Write(b, 0, b.Length);
    public void UShort(int v) { Span<byte> s = stackalloc byte[2]; BinaryPrimitives.WriteUInt16LittleEndian(s, (ushort)v); _ms.Write(s); }
    public void Int(int v) { Span<byte> s = stackalloc byte[4]; BinaryPrimitives.WriteInt32LittleEndian(s, v); _ms.Write(s); }
    public void Long(long v) { Span<byte> s = stackalloc byte[8]; BinaryPrimitives.WriteInt64LittleEndian(s, v); _ms.Write(s); }
    public void BVarChar(string s) { s ??= ""; Byte(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public void UsVarChar(string s) { s ??= ""; UShort(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }

    // A token with a 2-byte length in front of its body.
    void Sized(int token, Action<TdsWriter> body)
    {
        var inner = new TdsWriter();
        body(inner);
        Byte(token);
        UShort(inner.Length);
        Bytes(inner.ToArray());
    }

    public void EnvChange(int type, string newValue, string oldValue) =>
        Sized(0xE3, w => { w.Byte(type); w.BVarChar(newValue); w.BVarChar(oldValue); });

    public void EnvChangeBytes(int type, byte[] newValue, byte[] oldValue) =>
        Sized(0xE3, w => { w.Byte(type); w.Byte(newValue.Length); w.Bytes(newValue); w.Byte(oldValue.Length); w.Bytes(oldValue); });

    public void Message(bool error, int number, int state, int severity, string text, string proc, int line) =>
        Sized(error ? 0xAA : 0xAB, w =>
        {
            w.Int(number); w.Byte(state); w.Byte(severity); w.UsVarChar(text);
            w.BVarChar(Server.Name); w.BVarChar(proc ?? ""); w.Int(line);
        });

    public void LoginAck() => Sized(0xAD, w =>
    {
        w.Byte(1); w.Bytes(new byte[] { 0x74, 0x00, 0x00, 0x04 });
        w.BVarChar("Microsoft SQL Server"); w.Bytes(new byte[] { 12, 0, 0x07, 0xD0 });
    });

    public const int DoneMore = 0x1, DoneError = 0x2, DoneCount = 0x10, DoneAttn = 0x20;
    public void Done(int token, int status, int curCmd, long rows) { Byte(token); UShort(status); UShort(curCmd); Long(rows); }

    public void ReturnStatus(int value) { Byte(0x79); Int(value); }

    public void TypeInfo(TdsType t)
    {
        switch (t.Kind)
        {
            case SqlKind.Int: Byte(0x26); Byte(t.MaxLen); break;
            case SqlKind.Bit: Byte(0x68); Byte(1); break;
            case SqlKind.Guid: Byte(0x24); Byte(16); break;
            case SqlKind.DateTime: Byte(0x6F); Byte(8); break;
            case SqlKind.Float: Byte(0x6D); Byte(8); break;
            // Decimal columns always get length 17 here, whatever their precision, unlike SQL
            // Server, which sizes the type info by precision (5, 9, 13 or 17 bytes).
            case SqlKind.Decimal: Byte(0x6C); Byte(17); Byte(t.Precision); Byte(t.Scale); break;
            case SqlKind.VarBinary: Byte(0xA5); UShort(t.MaxLen); break;
            default: Byte(0xE7); UShort(t.MaxLen); Bytes(Collation); break;
        }
    }

    public void ColMetadata(IList<string> names, IList<TdsType> types)
    {
        Byte(0x81); UShort(names.Count);
        for (int i = 0; i < names.Count; i++)
        {
            Int(0); UShort(0x0009); // nullable, updatable unknown
            TypeInfo(types[i]);
            BVarChar(names[i]);
        }
    }

    public void Row(object[] values, IList<TdsType> types)
    {
        Byte(0xD1);
        for (int i = 0; i < values.Length; i++) Value(values[i], types[i]);
    }

    /// <summary>Writes a value (engine form) as the given wire type.</summary>
    public void Value(object v, TdsType t)
    {
        bool isNull = v == null || v is DBNull;
        switch (t.Kind)
        {
            case SqlKind.Int:
                if (isNull) { Byte(0); break; }
                long l = Values.ToLong(v);
                Byte(t.MaxLen);
                if (t.MaxLen == 1) Byte((byte)l); else if (t.MaxLen == 2) UShort((short)l); else if (t.MaxLen == 4) Int((int)l); else Long(l);
                break;
            case SqlKind.Bit:
                if (isNull) { Byte(0); break; }
                Byte(1); Byte(Values.ToLong(v) != 0 ? 1 : 0); break;
            case SqlKind.Guid:
                if (isNull) { Byte(0); break; }
                Byte(16); Bytes(Values.ToGuid(v).ToByteArray()); break;
            case SqlKind.Float:
                if (isNull) { Byte(0); break; }
                Byte(8); Long(BitConverter.DoubleToInt64Bits(Values.ToDouble(v))); break;
            case SqlKind.DateTime:
                if (isNull) { Byte(0); break; }
                {
                    DateTime d = Values.ToDateTime(v);
                    var baseDate = new DateTime(1900, 1, 1);
                    int days = (int)(d.Date - baseDate).TotalDays;
                    long ticks = (long)Math.Round((d - d.Date).TotalMilliseconds * 0.3);
                    Byte(8); Int(days); Int((int)ticks);
                }
                break;
            case SqlKind.Decimal:
                if (isNull) { Byte(0); break; }
                {
                    decimal m = Math.Round(Values.ToDecimal(v), t.Scale, MidpointRounding.AwayFromZero);
                    var bi = new BigInteger(Math.Abs(m) * (decimal)Math.Pow(10, t.Scale));
                    var raw = new byte[16];
                    bi.TryWriteBytes(raw, out _, isUnsigned: true);
                    Byte(17); Byte(m < 0 ? 0 : 1); Bytes(raw);
                }
                break;
            case SqlKind.VarBinary:
                {
                    byte[] b = isNull ? null : v as byte[] ?? Encoding.Unicode.GetBytes(Values.ToText(v));
                    Sized(b, t.Plp);
                }
                break;
            default:
                Sized(isNull ? null : Encoding.Unicode.GetBytes(Values.ToText(v)), t.Plp);
                break;
        }
    }

    void Sized(byte[] b, bool plp)
    {
        if (plp)
        {
            if (b == null) { Long(-1); return; }
            Long(b.Length);
            if (b.Length > 0) { Int(b.Length); Bytes(b); }
            Int(0);
        }
        else
        {
            if (b == null) { UShort(0xFFFF); return; }
            UShort(b.Length); Bytes(b);
        }
    }
}

/// <summary>Reads the parts of a client message.</summary>
public sealed class TdsReader
{
    readonly byte[] _b;
    public int Pos;
    public TdsReader(byte[] b, int pos = 0) { _b = b; Pos = pos; }
    public bool End => Pos >= _b.Length;
    public byte Byte() => _b[Pos++];
    public int Peek() => _b[Pos];
    public int UShort() { int v = BinaryPrimitives.ReadUInt16LittleEndian(_b.AsSpan(Pos)); Pos += 2; return v; }
    public int Int() { int v = BinaryPrimitives.ReadInt32LittleEndian(_b.AsSpan(Pos)); Pos += 4; return v; }
    public long Long() { long v = BinaryPrimitives.ReadInt64LittleEndian(_b.AsSpan(Pos)); Pos += 8; return v; }
    public byte[] Bytes(int n) { var r = _b.AsSpan(Pos, n).ToArray(); Pos += n; return r; }
    public string Chars(int n) { var s = Encoding.Unicode.GetString(_b, Pos, n * 2); Pos += n * 2; return s; }
    public string BVarChar() => Chars(Byte());
    public string UsVarChar() => Chars(UShort());

    public void SkipAllHeaders()
    {
        int total = BinaryPrimitives.ReadInt32LittleEndian(_b.AsSpan(Pos));
        Pos += total;
    }

    /// <summary>Reads a TYPE_INFO and then the value, as the client sends RPC parameters.</summary>
    public (TdsType wire, SqlType type, object value) TypedValue()
    {
        int tok = Byte();
        var w = new TdsType();
        switch (tok)
        {
            case 0x1F: return (new TdsType { Kind = SqlKind.Int, MaxLen = 4 }, SqlType.IntT, DBNull.Value);
            case 0x30: return (new TdsType { Kind = SqlKind.Int, MaxLen = 1 }, SqlType.IntT, (long)Byte());
            case 0x32: return (new TdsType { Kind = SqlKind.Bit, MaxLen = 1 }, SqlType.BitT, (long)Byte());
            case 0x34: return (new TdsType { Kind = SqlKind.Int, MaxLen = 2 }, SqlType.IntT, (long)(short)UShort());
            case 0x38: return (new TdsType { Kind = SqlKind.Int, MaxLen = 4 }, SqlType.IntT, (long)Int());
            case 0x7F: return (new TdsType { Kind = SqlKind.Int, MaxLen = 8 }, SqlType.BigIntT, Long());
            case 0x3E: return (new TdsType { Kind = SqlKind.Float, MaxLen = 8 }, SqlType.FloatT, BitConverter.Int64BitsToDouble(Long()));
            case 0x3B: return (new TdsType { Kind = SqlKind.Float, MaxLen = 8 }, SqlType.FloatT, (double)BitConverter.Int32BitsToSingle(Int()));
            case 0x3D: return (new TdsType { Kind = SqlKind.DateTime, MaxLen = 8 }, SqlType.DateTimeT, Values.FromDateTime(ReadDateTime(8)));
        }
        int len;
        switch (tok)
        {
            case 0x26: // INTN
                w.Kind = SqlKind.Int; w.MaxLen = Byte(); len = Byte();
                if (len == 0) return (w, w.MaxLen == 8 ? SqlType.BigIntT : SqlType.IntT, DBNull.Value);
                long iv = len == 1 ? Byte() : len == 2 ? (short)UShort() : len == 4 ? Int() : Long();
                return (w, w.MaxLen == 8 ? SqlType.BigIntT : SqlType.IntT, iv);
            case 0x68: // BITN
                w.Kind = SqlKind.Bit; w.MaxLen = Byte(); len = Byte();
                return (w, SqlType.BitT, len == 0 ? DBNull.Value : (long)(Byte() != 0 ? 1 : 0));
            case 0x24: // GUID
                w.Kind = SqlKind.Guid; w.MaxLen = Byte(); len = Byte();
                return (w, SqlType.GuidT, len == 0 ? DBNull.Value : Values.FromGuid(new Guid(Bytes(16))));
            case 0x6D: // FLTN
                w.Kind = SqlKind.Float; w.MaxLen = 8; Byte(); len = Byte();
                if (len == 0) return (w, SqlType.FloatT, DBNull.Value);
                return (w, SqlType.FloatT, len == 4 ? BitConverter.Int32BitsToSingle(Int()) : BitConverter.Int64BitsToDouble(Long()));
            case 0x6E: // MONEYN
                {
                    w.Kind = SqlKind.Decimal; w.MaxLen = 17; w.Precision = 19; w.Scale = 4; Byte(); len = Byte();
                    var mt = new SqlType(SqlKind.Decimal) { Precision = 19, Scale = 4 };
                    if (len == 0) return (w, mt, DBNull.Value);
                    long mv = len == 4 ? Int() : ((long)Int() << 32) | (uint)Int();
                    // MONEY parameters become a double here, so large or fine amounts can lose
                    // digits, unlike SQL Server, which keeps money values exact.
                    return (w, mt, mv / 10000.0);
                }
            case 0x6F: // DATETIMN
                w.Kind = SqlKind.DateTime; w.MaxLen = 8; Byte(); len = Byte();
                return (w, SqlType.DateTimeT, len == 0 ? DBNull.Value : Values.FromDateTime(ReadDateTime(len)));
            case 0x6A: case 0x6C: // DECIMALN, NUMERICN
                {
                    w.Kind = SqlKind.Decimal; w.MaxLen = Byte(); w.Precision = Byte(); w.Scale = Byte(); len = Byte();
                    var dt = new SqlType(SqlKind.Decimal) { Precision = w.Precision, Scale = w.Scale };
                    if (len == 0) return (w, dt, DBNull.Value);
                    int sign = Byte();
                    var mag = new BigInteger(Bytes(len - 1), isUnsigned: true);
                    decimal d = (decimal)mag / (decimal)Math.Pow(10, w.Scale);
                    // Decimal parameters are turned into a double, so values with more than about
                    // 15 significant digits are rounded, unlike SQL Server, which keeps up to 38
                    // exact digits.
                    return (w, dt, (double)(sign == 0 ? -d : d));
                }
            case 0x28: // DATEN
                {
                    // DATE and DATETIME2 parameters are kept as the old 8-byte datetime, so output
                    // values go back as datetime, unlike SQL Server, which returns the type that
                    // was sent.
                    w.Kind = SqlKind.DateTime; w.MaxLen = 8; len = Byte();
                    if (len == 0) return (w, SqlType.DateTimeT, DBNull.Value);
                    var b = Bytes(3); int days = b[0] | b[1] << 8 | b[2] << 16;
                    return (w, SqlType.DateTimeT, Values.FromDateTime(new DateTime(1, 1, 1).AddDays(days)));
                }
            case 0x2A: // DATETIME2N
                {
                    w.Kind = SqlKind.DateTime; w.MaxLen = 8; int scale = Byte(); len = Byte();
                    if (len == 0) return (w, SqlType.DateTimeT, DBNull.Value);
                    var b = Bytes(len);
                    long t = 0; for (int i = len - 4; i >= 0; i--) t = t << 8 | b[i];
                    int days = b[len - 3] | b[len - 2] << 8 | b[len - 1] << 16;
                    long ticks = t * (long)Math.Pow(10, 7 - scale);
                    return (w, SqlType.DateTimeT, Values.FromDateTime(new DateTime(1, 1, 1).AddDays(days).AddTicks(ticks)));
                }
            case 0xE7: case 0xEF: case 0xA7: case 0xAF: // NVARCHAR, NCHAR, VARCHAR, CHAR
                {
                    bool unicode = tok == 0xE7 || tok == 0xEF;
                    w.Kind = SqlKind.NVarChar; w.MaxLen = UShort(); Bytes(5);
                    var st = new SqlType(SqlKind.NVarChar) { Length = w.MaxLen == 0xFFFF ? -1 : unicode ? w.MaxLen / 2 : w.MaxLen };
                    var data = ReadVar(w.MaxLen == 0xFFFF);
                    if (data == null) return (w, st, DBNull.Value);
                    // VARCHAR and CHAR bytes are read as Latin-1 and the collation bytes skipped
                    // above are ignored, unlike SQL Server, which decodes them by the code page of
                    // that collation.
                    return (w, st, unicode ? Encoding.Unicode.GetString(data) : Encoding.Latin1.GetString(data));
                }
            case 0xA5: case 0xAD: // BIGVARBINARY, BIGBINARY
                {
                    w.Kind = SqlKind.VarBinary; w.MaxLen = UShort();
                    var data = ReadVar(w.MaxLen == 0xFFFF);
                    return (w, new SqlType(SqlKind.VarBinary) { Length = -1 }, data == null ? DBNull.Value : data);
                }
            default:
                // Types not handled above, such as time, datetimeoffset, xml, text, image and
                // table-valued parameters, are rejected here, unlike SQL Server, which accepts
                // them.
                throw new TsqlException(8016, $"The incoming RPC protocol stream is incorrect: type 0x{tok:X2} is not supported.");
        }
    }

    byte[] ReadVar(bool plp)
    {
        if (!plp)
        {
            int len = UShort();
            return len == 0xFFFF ? null : Bytes(len);
        }
        long total = Long();
        if (total == -1) return null;
        var ms = new MemoryStream();
        while (true)
        {
            int chunk = Int();
            if (chunk == 0) break;
            ms.Write(Bytes(chunk));
        }
        return ms.ToArray();
    }

    DateTime ReadDateTime(int len)
    {
        if (len == 4) { int days = UShort(); int mins = UShort(); return new DateTime(1900, 1, 1).AddDays(days).AddMinutes(mins); }
        int d = Int(); uint t = (uint)Int();
        return new DateTime(1900, 1, 1).AddDays(d).AddMilliseconds(Math.Round(t / 0.3));
    }
}

/// <summary>One client connection: reads messages, hands them to its session, writes replies.</summary>
public sealed class TdsConnection
{
    readonly Socket _socket;
    readonly NetworkStream _stream;
    Session _session;
    int _packetSize = 4096;
    byte[] _txDescriptor = new byte[8];

    public TdsConnection(Socket socket) { _socket = socket; _stream = new NetworkStream(socket); }

    public void Run()
    {
        try
        {
            while (true)
            {
                var (type, status, msg) = ReadMessage();
                if (msg == null) break;
                if ((status & 0x18) != 0 && _session != null) _session.Reset((status & 0x10) != 0);
                switch (type)
                {
                    case 0x12: PreLogin(); break;
                    case 0x10: Login(msg); break;
                    case 0x01: Batch(msg); break;
                    case 0x03: Rpc(msg); break;
                    case 0x0E: Transaction(msg); break;
                    // Messages are read one at a time after each reply is sent, so an attention
                    // only arrives once the request has finished; SQL Server stops the running
                    // request when it receives one.
                    case 0x06: { var w = new TdsWriter(); w.Done(0xFD, TdsWriter.DoneAttn, 0, 0); Send(w); } break;
                    default: return;
                }
            }
        }
        catch (IOException) { }
        catch (SocketException) { }
        catch (Exception ex) { Console.Error.WriteLine("connection: " + ex); }
        finally
        {
            _session?.Dispose();
            try { _socket.Close(); } catch { }
        }
    }

    (int type, int status, byte[] msg) ReadMessage()
    {
        var ms = new MemoryStream();
        int type = 0, firstStatus = -1;
        var header = new byte[8];
        while (true)
        {
            if (!ReadExact(header, 8)) return (0, 0, null);
            type = header[0];
            int status = header[1];
            if (firstStatus < 0) firstStatus = status;
            int len = header[2] << 8 | header[3];
            var body = new byte[len - 8];
            if (!ReadExact(body, body.Length)) return (0, 0, null);
            ms.Write(body);
            if ((status & 0x01) != 0) break;
        }
        return (type, firstStatus, ms.ToArray());
    }

    bool ReadExact(byte[] buf, int n)
    {
        int got = 0;
        while (got < n)
        {
            int r = _stream.Read(buf, got, n - got);
            if (r <= 0) return false;
            got += r;
        }
        return true;
    }

    void Send(TdsWriter w)
    {
        var data = w.ToArray();
        int max = _packetSize - 8, off = 0;
        byte packetId = 1;
        do
        {
            int n = Math.Min(max, data.Length - off);
            bool last = off + n >= data.Length;
            var p = new byte[n + 8];
            p[0] = 0x04; p[1] = (byte)(last ? 1 : 0);
            p[2] = (byte)((n + 8) >> 8); p[3] = (byte)(n + 8);
            // Every packet carries the same SPID for every connection, unlike SQL Server, which
            // puts the session id of each connection there.
            p[4] = 0; p[5] = 0x33; p[6] = packetId++; p[7] = 0;
            Buffer.BlockCopy(data, off, p, 8, n);
            _stream.Write(p, 0, p.Length);
            off += n;
        } while (off < data.Length);
        _stream.Flush();
    }

    /// <summary>
    /// The client's pre-login options are never read and the reply is fixed, unlike SQL Server,
    /// which answers based on what the client asked for.
    /// </summary>
    void PreLogin()
    {
        // VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS; then the data.
        var w = new TdsWriter();
        int headerLen = 5 * 5 + 1;
        int off = headerLen;
        void Opt(int token, int len) { w.Byte(token); w.Byte(off >> 8); w.Byte(off); w.Byte(len >> 8); w.Byte(len); off += len; }
        Opt(0, 6); Opt(1, 1); Opt(2, 1); Opt(3, 4); Opt(4, 1);
        w.Byte(0xFF);
        w.Bytes(new byte[] { 12, 0, 0x07, 0xD0, 0, 0 });
        // ENCRYPTION is answered as not supported, so the login and all later traffic go in plain
        // text, unlike SQL Server, which can use TLS.
        w.Byte(2); w.Byte(0); w.Int(0); w.Byte(0);
        Send(w);
    }

    void Login(byte[] msg)
    {
        var r = new TdsReader(msg);
        int Field(int at, out int len) { r.Pos = at; int o = r.UShort(); len = r.UShort(); return o; }
        string Str(int at) { int o = Field(at, out int len); r.Pos = o; return r.Chars(len); }
        r.Pos = 8;
        int packetSize = r.Int();
        string user = Str(40);
        int po = Field(44, out int plen);
        for (int i = 0; i < plen * 2; i++)
        {
            byte b = (byte)(msg[po + i] ^ 0xA5);
            b = (byte)((b << 4) | (b >> 4));
            msg[po + i] = b;
        }
        string password = Encoding.Unicode.GetString(msg, po, plen * 2);
        string database = Str(68);
        string language = Str(64);

        var w = new TdsWriter();
        try
        {
            _session = Server.Engine.Login(user, password, database);
        }
        catch (TsqlException ex)
        {
            w.Message(true, ex.Number, 1, 14, ex.Message, "", 0);
            w.Done(0xFD, TdsWriter.DoneError, 0, 0);
            Send(w);
            return;
        }
        _packetSize = packetSize is >= 512 and <= 32767 ? packetSize : 4096;
        w.EnvChange(1, _session.Database, "master");
        w.Message(false, 5701, 2, 0, $"Changed database context to '{_session.Database}'.", "", 1);
        w.EnvChangeBytes(7, TdsWriter.Collation, Array.Empty<byte>());
        w.EnvChange(2, string.IsNullOrEmpty(language) ? "us_english" : language, "");
        w.LoginAck();
        w.EnvChange(4, _packetSize.ToString(), "4096");
        w.Done(0xFD, 0, 0, 0);
        Send(w);
    }

    void Batch(byte[] msg)
    {
        var r = new TdsReader(msg);
        r.SkipAllHeaders();
        string sql = Encoding.Unicode.GetString(msg, r.Pos, msg.Length - r.Pos);
        var w = new TdsWriter();
        var sink = new Sink(w, false, this);
        string db = _session.Database;
        try
        {
            using (_session.Enter()) _session.ExecuteBatch(sql, null, sink);
        }
        catch (TsqlException ex) { sink.Error(ex); }
        catch (Exception ex) when (ex is not IOException) { sink.Error(Unexpected(ex)); }
        AfterRequest(w, db);
        sink.Final(0xFD);
        Send(w);
    }

    void Rpc(byte[] msg)
    {
        var r = new TdsReader(msg);
        r.SkipAllHeaders();
        var w = new TdsWriter();
        string db = _session.Database;
        bool first = true;
        while (!r.End)
        {
            if (!first)
            {
                int sep = r.Byte();   // 0xFF (or 0x80) between the calls of a batch
                if (r.End) break;
                if (sep != 0xFF && sep != 0x80 && sep != 0xFE) { r.Pos--; }
            }
            first = false;
            string name; int procId = 0;
            int nlen = r.UShort();
            if (nlen == 0xFFFF) { procId = r.UShort(); name = procId == 10 ? "sp_executesql" : "sp_" + procId; }
            else name = r.Chars(nlen);
            r.UShort(); // option flags
            var ps = new List<RpcParam>();
            while (!r.End && r.Peek() != 0xFF && r.Peek() != 0x80 && r.Peek() != 0xFE)
            {
                var p = new RpcParam { Name = r.BVarChar() };
                p.Output = (r.Byte() & 0x01) != 0;
                (p.WireType, p.Type, p.Value) = r.TypedValue();
                if (p.Name.Length > 0 && p.Name[0] != '@') p.Name = "@" + p.Name;
                ps.Add(p);
            }
            var sink = new Sink(w, true, this);
            int ret = 0;
            bool failed = false;
            try
            {
                using var entered = _session.Enter();
                if (procId == 10 || name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
                    _session.ExecuteSql(ps, sink);
                else if (procId != 0)
                    throw new TsqlException(2812, $"Could not find stored procedure 'sp_{procId}'.");
                else
                    ret = _session.CallProcedure(name, ps, sink);
            }
            catch (TsqlException ex) { sink.Error(ex); failed = true; }
            catch (Exception ex) when (ex is not IOException) { sink.Error(Unexpected(ex)); failed = true; }
            if (!failed)
            {
                w.ReturnStatus(ret);
                int ordinal = 0;
                foreach (var p in ps)
                {
                    if (p.Output)
                    {
                        w.Byte(0xAC); w.UShort(ordinal); w.BVarChar(p.Name); w.Byte(1); w.Int(0); w.UShort(0x0009);
                        object v;
                        try { v = Values.Coerce(p.Value, p.Type.Kind == SqlKind.NVarChar ? SqlType.NVarCharMaxT : p.Type); } catch (TsqlException) { v = DBNull.Value; }
                        w.TypeInfo(p.WireType); w.Value(v, p.WireType);
                    }
                    ordinal++;
                }
            }
            if (r.End) AfterRequest(w, db);
            sink.Final(0xFE, !r.End);
        }
        Send(w);
    }

    static TsqlException Unexpected(Exception ex)
    {
        Console.Error.WriteLine("unexpected: " + ex);
        return new TsqlException(50000, "SQL Server stand-in: " + ex.Message);
    }

    void AfterRequest(TdsWriter w, string db)
    {
        if (!string.Equals(db, _session.Database, StringComparison.Ordinal))
            w.EnvChange(1, _session.Database, db);
    }

    // Called by the session when its transaction state changes inside T-SQL.
    public void TransactionChanged(TdsWriter w, int envType)
    {
        if (envType == 8)
        {
            _txDescriptor = BitConverter.GetBytes(Random.Shared.NextInt64(1, long.MaxValue));
            w.EnvChangeBytes(8, _txDescriptor, Array.Empty<byte>());
        }
        else w.EnvChangeBytes(envType, Array.Empty<byte>(), _txDescriptor);
    }

    void Transaction(byte[] msg)
    {
        var r = new TdsReader(msg);
        r.SkipAllHeaders();
        int req = r.UShort();
        var w = new TdsWriter();
        var sink = new Sink(w, false, this);
        try
        {
            using var entered = _session.Enter();
            switch (req)
            {
                // The isolation level and transaction name that follow the request type are not
                // read, unlike SQL Server, which applies them when it begins the transaction.
                case 5: _session.BeginTransaction(sink); break;
                case 7: _session.CommitTransaction(sink); break;
                case 8: _session.RollbackTransaction(sink, true); break;
                // Promote succeeds here but does nothing and returns no data, unlike SQL Server,
                // which replies with a distributed transaction token.
                case 6: break;
                // Getting the DTC address, propagating a transaction and save requests all fail
                // here, unlike SQL Server, which supports them.
                default: throw new TsqlException(8016, "Transaction request not supported.");
            }
        }
        catch (TsqlException ex) { sink.Error(ex); }
        catch (Exception ex) when (ex is not IOException) { sink.Error(Unexpected(ex)); }
        sink.Final(0xFD);
        Send(w);
    }
}

/// <summary>Receives what a statement produces and writes it as tokens.</summary>
public sealed class Sink
{
    readonly TdsWriter _w;
    readonly bool _rpc;
    readonly TdsConnection _conn;
    bool _error;
    public Sink(TdsWriter w, bool rpc, TdsConnection conn) { _w = w; _rpc = rpc; _conn = conn; }

    public void Rows(IList<string> names, IList<TdsType> types, List<object[]> rows, bool count)
    {
        _w.ColMetadata(names, types);
        foreach (var row in rows) _w.Row(row, types);
        _w.Done(_rpc ? 0xFF : 0xFD, (count ? TdsWriter.DoneCount : 0) | TdsWriter.DoneMore, 0xC1, count ? rows.Count : 0);
    }

    public void Count(long rows, int curCmd)
    {
        _w.Done(_rpc ? 0xFF : 0xFD, TdsWriter.DoneCount | TdsWriter.DoneMore, curCmd, rows);
    }

    public void Info(string text) => _w.Message(false, 0, 1, 0, text, "", 1);

    public void Error(TsqlException ex)
    {
        _error = true;
        Console.Error.WriteLine($"error {ex.Number}{(string.IsNullOrEmpty(ex.Procedure) ? "" : " in " + ex.Procedure)} line {ex.Line}: {ex.Message}");
        _w.Message(true, ex.Number, ex.State, ex.Severity, ex.Message, ex.Procedure, ex.Line);
    }

    public void Transaction(int envType) => _conn?.TransactionChanged(_w, envType);

    public void Final(int token, bool more = false) =>
        _w.Done(token, (_error ? TdsWriter.DoneError : 0) | (more ? TdsWriter.DoneMore : 0), 0, 0);
}
