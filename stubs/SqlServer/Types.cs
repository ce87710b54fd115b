// Stand-in for Microsoft SQL Server: its column types and errors, and how values of those types
// are kept in SQLite (uniqueidentifier and datetime as text, bit as integer, decimal as real).
using System.Globalization;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn;

public enum SqlKind { Int, Bit, Guid, DateTime, Float, Decimal, NVarChar, VarBinary }

public sealed class SqlType
{
    public SqlKind Kind;
    public int Size = 4;        // bytes of an integer type
    public int Length = -1;     // characters or bytes; -1 = max
    public int Precision = 18, Scale;

    public SqlType(SqlKind kind) { Kind = kind; }

    public static readonly SqlType IntT = new(SqlKind.Int), BitT = new(SqlKind.Bit) { Size = 1 },
        GuidT = new(SqlKind.Guid) { Size = 16 }, DateTimeT = new(SqlKind.DateTime) { Size = 8 },
        FloatT = new(SqlKind.Float) { Size = 8 }, BigIntT = new(SqlKind.Int) { Size = 8 },
        NVarCharT = new(SqlKind.NVarChar) { Length = 4000 }, NVarCharMaxT = new(SqlKind.NVarChar);

    /// <summary>The type of a T-SQL type reference (DECLARE, parameters, CAST, CREATE TABLE).</summary>
    public static SqlType From(DataTypeReference r)
    {
        string name = r.Name.BaseIdentifier.Value.ToLowerInvariant();
        var pars = (r as ParameterizedDataTypeReference)?.Parameters;
        int P(int i, int def)
        {
            if (pars == null || pars.Count <= i) return def;
            if (pars[i] is MaxLiteral) return -1;
            return int.TryParse(pars[i].Value, out int v) ? v : def;
        }
        switch (name)
        {
            case "int": case "integer": return IntT;
            case "bigint": return BigIntT;
            case "smallint": return new SqlType(SqlKind.Int) { Size = 2 };
            case "tinyint": return new SqlType(SqlKind.Int) { Size = 1 };
            case "bit": return BitT;
            case "uniqueidentifier": return GuidT;
            // All six date and time types become one type here, unlike SQL Server, where they
            // differ in range and precision.
            case "datetime": case "smalldatetime": case "date": case "datetime2": case "time": case "datetimeoffset": return DateTimeT;
            // Real is kept as an 8-byte float here, unlike SQL Server, where real is a 4-byte
            // float.
            case "float": case "real": return FloatT;
            case "decimal": case "numeric": return new SqlType(SqlKind.Decimal) { Size = 17, Precision = P(0, 18), Scale = P(1, 0) };
            case "money": case "smallmoney": return new SqlType(SqlKind.Decimal) { Size = 17, Precision = 19, Scale = 4 };
            case "varbinary": case "binary": case "image": case "rowversion": case "timestamp":
                // Rowversion and timestamp take no length, so they get length 1 here, unlike SQL
                // Server, where they are 8 bytes.
                return new SqlType(SqlKind.VarBinary) { Length = name == "image" ? -1 : P(0, 1) };
            case "sysname": return new SqlType(SqlKind.NVarChar) { Length = 128 };
            case "text": case "ntext": case "xml": return NVarCharMaxT;
            // A type name not listed becomes nvarchar here, unlike SQL Server, which rejects a
            // type it does not know.
            default: return new SqlType(SqlKind.NVarChar) { Length = P(0, 1) };   // char, varchar, nchar, nvarchar
        }
    }

    /// <summary>The declared type as SQLite keeps it; text affinity for guid and datetime.</summary>
    public string Declaration()
    {
        switch (Kind)
        {
            case SqlKind.Int: return Size == 8 ? "BIGINT" : Size == 2 ? "SMALLINT" : Size == 1 ? "TINYINT" : "INT";
            case SqlKind.Bit: return "BIT";
            case SqlKind.Guid: return "UNIQUEIDENTIFIER TEXT";
            case SqlKind.DateTime: return "DATETIME TEXT";
            case SqlKind.Float: return "FLOAT";
            case SqlKind.Decimal: return $"DECIMAL_{Precision}_{Scale}";
            case SqlKind.VarBinary: return Length < 0 ? "VARBINARY" : $"VARBINARY({Length})";
            default: return Length < 0 ? "NVARCHAR" : $"NVARCHAR({Length})";
        }
    }

    /// <summary>Reads back a declared type that <see cref="Declaration"/> wrote (null if unknown).</summary>
    public static SqlType FromDeclaration(string decl)
    {
        if (string.IsNullOrEmpty(decl)) return null;
        string d = decl.ToUpperInvariant();
        if (d.StartsWith("UNIQUEIDENTIFIER")) return GuidT;
        if (d.StartsWith("DATETIME")) return DateTimeT;
        if (d == "BIT") return BitT;
        if (d == "INT" || d == "INTEGER") return IntT;
        if (d == "BIGINT") return BigIntT;
        if (d == "SMALLINT") return new SqlType(SqlKind.Int) { Size = 2 };
        if (d == "TINYINT") return new SqlType(SqlKind.Int) { Size = 1 };
        if (d == "FLOAT" || d == "REAL") return FloatT;
        if (d.StartsWith("DECIMAL_"))
        {
            var parts = d.Split('_');
            return new SqlType(SqlKind.Decimal) { Size = 17, Precision = int.Parse(parts[1]), Scale = int.Parse(parts[2]) };
        }
        if (d.StartsWith("DECIMAL") || d.StartsWith("NUMERIC")) return new SqlType(SqlKind.Decimal) { Size = 17, Precision = 38, Scale = 6 };
        if (d.StartsWith("VARBINARY") || d == "BLOB") return new SqlType(SqlKind.VarBinary);
        if (d.StartsWith("NVARCHAR"))
        {
            var inner = d.Length > 9 ? d.Substring(9).TrimEnd(')') : "";
            return new SqlType(SqlKind.NVarChar) { Length = int.TryParse(inner, out int len) ? len : -1 };
        }
        if (d == "TEXT") return NVarCharT;
        return null;
    }
}

public sealed class TsqlException : Exception
{
    public int Number, State = 1, Severity = 16, Line = 1;
    public string Procedure = "";
    public bool StatementOnly;   // RAISERROR: the batch goes on
    public TsqlException(int number, string message, int severity = 16) : base(message) { Number = number; Severity = severity; }
}

public static class Values
{
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

    public static string FromGuid(Guid g) => g.ToString("D").ToUpperInvariant();
    public static string FromDateTime(DateTime d) => d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv);

    public static bool IsNull(object v) => v == null || v is DBNull;

    /// <summary>
    /// The strings "true" and "false", and strings such as "1.0" that parse as a whole number,
    /// convert to an integer here, unlike SQL Server, which fails with error 245 for them.
    /// </summary>
    public static long ToLong(object v) => v switch
    {
        long l => l,
        double d => (long)d,
        string s when s.Equals("true", StringComparison.OrdinalIgnoreCase) => 1,
        string s when s.Equals("false", StringComparison.OrdinalIgnoreCase) => 0,
        string s => long.TryParse(s.Trim(), NumberStyles.Integer, Inv, out long r) ? r
            : double.TryParse(s.Trim(), NumberStyles.Float, Inv, out double dd) && dd == Math.Floor(dd) ? (long)dd
            : throw new TsqlException(245, $"Conversion failed when converting the nvarchar value '{s}' to data type int."),
        bool b => b ? 1 : 0,
        _ => Convert.ToInt64(v, Inv)
    };

    public static double ToDouble(object v) => v switch
    {
        long l => l,
        double d => d,
        string s => double.TryParse(s.Trim(), NumberStyles.Float, Inv, out double r) ? r
            : throw new TsqlException(8114, $"Error converting data type nvarchar to numeric."),
        _ => Convert.ToDouble(v, Inv)
    };

    public static decimal ToDecimal(object v) => v is long l ? l : (decimal)ToDouble(v);

    public static Guid ToGuid(object v) => v switch
    {
        byte[] b when b.Length == 16 => new Guid(b),
        string s => Guid.TryParse(s.Trim(), out var g) ? g
            : throw new TsqlException(8169, "Conversion failed when converting from a character string to uniqueidentifier."),
        _ => throw new TsqlException(8169, "Conversion failed when converting to uniqueidentifier.")
    };

    public static DateTime ToDateTime(object v)
    {
        switch (v)
        {
            case string s:
                s = s.Trim();
                if (s.Length == 8 && DateTime.TryParseExact(s, "yyyyMMdd", Inv, DateTimeStyles.None, out var d8)) return d8;
                if (DateTime.TryParse(s, Inv, DateTimeStyles.None, out var d)) return d;
                if (DateTime.TryParse(s, CultureInfo.GetCultureInfo("de-DE"), DateTimeStyles.None, out d)) return d;
                throw new TsqlException(241, "Conversion failed when converting date and/or time from character string.");
            case long l: return new DateTime(1900, 1, 1).AddDays(l);
            case double dd: return new DateTime(1900, 1, 1).AddDays(dd);
            default: throw new TsqlException(241, "Conversion failed when converting date and/or time.");
        }
    }

    public static string ToText(object v) => v switch
    {
        string s => s,
        long l => l.ToString(Inv),
        double d => d.ToString(Inv),
        byte[] b => Convert.ToHexString(b),
        _ => Convert.ToString(v, Inv)
    };

    /// <summary>Brings a value to the form a column or variable of type t keeps.</summary>
    public static object Coerce(object v, SqlType t)
    {
        if (IsNull(v) || t == null) return IsNull(v) ? DBNull.Value : v;
        switch (t.Kind)
        {
            case SqlKind.Int: return ToLong(v);
            case SqlKind.Bit: return v is string s0 && !long.TryParse(s0, out _) && !s0.Equals("true", StringComparison.OrdinalIgnoreCase) && !s0.Equals("false", StringComparison.OrdinalIgnoreCase)
                    ? throw new TsqlException(245, $"Conversion failed when converting the nvarchar value '{s0}' to data type bit.")
                    : (ToLong(v) != 0 ? 1L : 0L);
            case SqlKind.Guid: return FromGuid(ToGuid(v));
            case SqlKind.DateTime: return FromDateTime(ToDateTime(v));
            // Decimal values are kept as doubles without rounding to the scale, unlike SQL Server,
            // which keeps exact decimals rounded to the declared scale.
            case SqlKind.Float: case SqlKind.Decimal: return ToDouble(v);
            case SqlKind.VarBinary: return v;
            default:
                string s = ToText(v);
                // Longer text is cut off silently here; SQL Server does so for variables but by
                // default raises an error on insert into a shorter column.
                return t.Length > 0 && s.Length > t.Length ? s.Substring(0, t.Length) : s;
        }
    }

    /// <summary>A type to send for a value of unknown declared type.</summary>
    public static SqlType Infer(object v) => v switch
    {
        long l => l is > int.MaxValue or < int.MinValue ? SqlType.BigIntT : SqlType.IntT,
        double => SqlType.FloatT,
        byte[] => new SqlType(SqlKind.VarBinary),
        _ => null
    };
}
