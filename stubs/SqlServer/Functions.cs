// Stand-in for Microsoft SQL Server: the T-SQL built-in functions the project's SQL uses, as SQLite
// functions (values in the stand-in's storage form).
using System.Globalization;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn;

public static class Functions
{
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;
    static bool N(object v) => Values.IsNull(v);

    public static void Register(SqliteConnection c, Session s)
    {
        c.CreateFunction("tsql_add", (object a, object b) => Add(a, b));
        c.CreateFunction("tsql_bit", (object a) => N(a) ? null : (object)Values.Coerce(a, SqlType.BitT));
        c.CreateFunction("tsql_guid", (object a) => N(a) ? null : Values.Coerce(a, SqlType.GuidT));
        c.CreateFunction("tsql_datetime", (object a) => N(a) ? null : Values.Coerce(a, SqlType.DateTimeT));
        c.CreateFunction("tsql_str", (object a, long len) => N(a) ? null : Str(a, (int)len));
        c.CreateFunction("tsql_convert_str", (object a, long style) => N(a) ? null : ConvertDate(a, (int)style));
        c.CreateFunction("getdate", () => Values.FromDateTime(DateTime.Now));
        c.CreateFunction("sysdatetime", () => Values.FromDateTime(DateTime.Now));
        c.CreateFunction("getutcdate", () => Values.FromDateTime(DateTime.UtcNow));
        c.CreateFunction("newid", () => Values.FromGuid(Guid.NewGuid()));
        c.CreateFunction("len", (object a) => N(a) ? null : (object)(long)Values.ToText(a).TrimEnd(' ').Length, true);
        // Every string counts two bytes per character here, whereas SQL Server's DATALENGTH counts
        // one byte per character for varchar values.
        c.CreateFunction("datalength", (object a) => N(a) ? null : (object)(long)(a is byte[] b ? b.Length : Values.ToText(a).Length * 2), true);
        c.CreateFunction("charindex", (object f, object t) => CharIndex(f, t, 1), true);
        c.CreateFunction("charindex", (object f, object t, long start) => CharIndex(f, t, start), true);
        c.CreateFunction("tsql_left", (object a, long n) => N(a) ? null : Values.ToText(a).Substring(0, (int)Math.Min(Math.Max(n, 0), Values.ToText(a).Length)), true);
        c.CreateFunction("tsql_right", (object a, long n) => { if (N(a)) return null; var t = Values.ToText(a); int k = (int)Math.Min(Math.Max(n, 0), t.Length); return t.Substring(t.Length - k); }, true);
        c.CreateFunction("replicate", (object a, long n) => N(a) ? null : string.Concat(Enumerable.Repeat(Values.ToText(a), (int)Math.Max(n, 0))), true);
        c.CreateFunction("space", (long n) => new string(' ', (int)Math.Max(n, 0)), true);
        c.CreateFunction("reverse", (object a) => N(a) ? null : new string(Values.ToText(a).Reverse().ToArray()), true);
        c.CreateFunction("floor", (object a) => N(a) ? null : a is long ? a : (object)Math.Floor(Values.ToDouble(a)), true);
        c.CreateFunction("ceiling", (object a) => N(a) ? null : a is long ? a : (object)Math.Ceiling(Values.ToDouble(a)), true);
        c.CreateFunction("isnumeric", (object a) => N(a) ? 0L : a is long || a is double ? 1L : double.TryParse(Values.ToText(a), NumberStyles.Float, Inv, out _) ? 1L : 0L, true);
        c.CreateFunction("dateadd", (string part, double n, object d) => N(d) ? null : Values.FromDateTime(DateAdd(part, n, Values.ToDateTime(d))));
        c.CreateFunction("datediff", (string part, object a, object b) => N(a) || N(b) ? null : (object)DateDiff(part, Values.ToDateTime(a), Values.ToDateTime(b)));
        c.CreateFunction("datepart", (string part, object d) => N(d) ? null : (object)DatePart(part, Values.ToDateTime(d)));
        c.CreateFunction("year", (object d) => N(d) ? null : (object)(long)Values.ToDateTime(d).Year);
        c.CreateFunction("month", (object d) => N(d) ? null : (object)(long)Values.ToDateTime(d).Month);
        c.CreateFunction("day", (object d) => N(d) ? null : (object)(long)Values.ToDateTime(d).Day);
        c.CreateFunction("like", (object p, object v) => N(p) || N(v) ? null : (object)(Like(Values.ToText(p), null).IsMatch(Values.ToText(v)) ? 1L : 0L), true);
        c.CreateFunction("like", (object p, object v, object e) => N(p) || N(v) ? null : (object)(Like(Values.ToText(p), N(e) ? null : Values.ToText(e)).IsMatch(Values.ToText(v)) ? 1L : 0L), true);
        if (s == null) return;
        c.CreateFunction("has_dbaccess", (object db) => N(db) ? null : (object)(s.HasAccess(Values.ToText(db)) ? 1L : 0L));
        c.CreateFunction("object_id", (object name) => N(name) ? null : s.ObjectId(Values.ToText(name)));
        // The type argument is ignored here; SQL Server's OBJECT_ID returns NULL when the object
        // is not of the given type.
        c.CreateFunction("object_id", (object name, object type) => N(name) ? null : s.ObjectId(Values.ToText(name)));
        c.CreateFunction("db_id", (object name) => N(name) ? null : s.DbId(Values.ToText(name)));
        c.CreateFunction("db_name", () => s.Database);
        c.CreateFunction("suser_sname", () => s.Login);
        c.CreateFunction("user_name", () => s.UserName);
    }

    static readonly System.Collections.Concurrent.ConcurrentDictionary<string, System.Text.RegularExpressions.Regex> LikeCache = new();

    // T-SQL LIKE: % and _, [abc] and [^abc] classes, an optional escape character, case-insensitive.
    static System.Text.RegularExpressions.Regex Like(string pattern, string escape) =>
        LikeCache.GetOrAdd(pattern + "\0" + escape, _ =>
        {
            var sb = new System.Text.StringBuilder("^");
            for (int i = 0; i < pattern.Length; i++)
            {
                char ch = pattern[i];
                if (escape != null && escape.Length > 0 && ch == escape[0] && i + 1 < pattern.Length) { sb.Append(System.Text.RegularExpressions.Regex.Escape(pattern[++i].ToString())); continue; }
                if (ch == '%') sb.Append(".*");
                else if (ch == '_') sb.Append('.');
                else if (ch == '[' && pattern.IndexOf(']', i + 1) > i + 1)
                {
                    int end = pattern.IndexOf(']', i + 1);
                    string set = pattern.Substring(i + 1, end - i - 1);
                    sb.Append('[').Append(set.StartsWith("^") ? "^" + set.Substring(1).Replace("\\", "\\\\") : set.Replace("\\", "\\\\")).Append(']');
                    i = end;
                }
                else sb.Append(System.Text.RegularExpressions.Regex.Escape(ch.ToString()));
            }
            return new System.Text.RegularExpressions.Regex(sb.Append("\\z").ToString(),
                System.Text.RegularExpressions.RegexOptions.IgnoreCase | System.Text.RegularExpressions.RegexOptions.Singleline | System.Text.RegularExpressions.RegexOptions.CultureInvariant);
        });

    static object Add(object a, object b)
    {
        if (N(a) || N(b)) return null;
        if (a is string sa && b is string sb) return sa + sb;
        if (a is byte[] || b is byte[]) return null;
        if (a is string || b is string)
        {
            // T-SQL converts the string to the number's type.
            if (a is string) a = b is long ? Values.ToLong(a) : Values.ToDouble(a);
            else b = a is long ? Values.ToLong(b) : Values.ToDouble(b);
        }
        if (a is long la && b is long lb) return la + lb;
        return Values.ToDouble(a) + Values.ToDouble(b);
    }

    static string Str(object a, int len)
    {
        string t = a switch
        {
            double d => d.ToString(Inv),
            _ => Values.ToText(a)
        };
        return len > 0 && t.Length > len ? t.Substring(0, len) : t;
    }

    static string ConvertDate(object a, int style)
    {
        if (a is not string s || !DateTime.TryParse(s, Inv, DateTimeStyles.None, out var d)) return Str(a, -1);
        // Styles not listed return the stored string unchanged, unlike SQL Server's CONVERT, which
        // formats other styles such as 101 as mm/dd/yyyy.
        return style switch
        {
            104 => d.ToString("dd.MM.yyyy", Inv),
            103 => d.ToString("dd/MM/yyyy", Inv),
            112 => d.ToString("yyyyMMdd", Inv),
            120 => d.ToString("yyyy-MM-dd HH:mm:ss", Inv),
            126 => d.ToString("yyyy-MM-ddTHH:mm:ss.fff", Inv),
            _ => s
        };
    }

    static object CharIndex(object f, object t, long start)
    {
        if (N(f) || N(t)) return null;
        string ft = Values.ToText(f), tt = Values.ToText(t);
        int from = (int)Math.Max(start - 1, 0);
        if (from > tt.Length) return 0L;
        int i = tt.IndexOf(ft, from, StringComparison.OrdinalIgnoreCase);
        return (long)(i + 1);
    }

    /// <summary>
    /// dy, dayofyear and y map to day, so DATEPART gives the day of the month here, whereas SQL
    /// Server gives the day of the year for these.
    /// </summary>
    static string Part(string p) => p.ToLowerInvariant() switch
    {
        "yy" or "yyyy" or "year" => "year", "mm" or "m" or "month" => "month", "dd" or "d" or "day" or "dy" or "dayofyear" or "y" => "day",
        "hh" or "hour" => "hour", "mi" or "n" or "minute" => "minute", "ss" or "s" or "second" => "second",
        "ms" or "millisecond" => "millisecond", "wk" or "ww" or "week" => "week", "qq" or "q" or "quarter" => "quarter",
        "dw" or "weekday" => "weekday", _ => throw new TsqlException(155, $"'{p}' is not a recognized datepart option.")
    };

    static DateTime DateAdd(string part, double n, DateTime d) => Part(part) switch
    {
        "year" => d.AddYears((int)n), "quarter" => d.AddMonths(3 * (int)n), "month" => d.AddMonths((int)n),
        "week" => d.AddDays(7 * (int)n), "day" or "weekday" => d.AddDays((int)n), "hour" => d.AddHours((int)n),
        "minute" => d.AddMinutes((int)n), "second" => d.AddSeconds((int)n), _ => d.AddMilliseconds(n)
    };

    static long DateDiff(string part, DateTime a, DateTime b) => Part(part) switch
    {
        "year" => b.Year - a.Year,
        "quarter" => (b.Year * 4 + (b.Month - 1) / 3) - (a.Year * 4 + (a.Month - 1) / 3),
        "month" => b.Year * 12 + b.Month - (a.Year * 12 + a.Month),
        "week" => (long)Math.Floor((b.Date.AddDays(-(int)b.DayOfWeek) - a.Date.AddDays(-(int)a.DayOfWeek)).TotalDays / 7),
        "day" or "weekday" => (long)(b.Date - a.Date).TotalDays,
        "hour" => (long)Math.Floor((Trunc(b, TimeSpan.TicksPerHour) - Trunc(a, TimeSpan.TicksPerHour)).TotalHours),
        "minute" => (long)Math.Floor((Trunc(b, TimeSpan.TicksPerMinute) - Trunc(a, TimeSpan.TicksPerMinute)).TotalMinutes),
        "second" => (long)Math.Floor((Trunc(b, TimeSpan.TicksPerSecond) - Trunc(a, TimeSpan.TicksPerSecond)).TotalSeconds),
        _ => (long)(b - a).TotalMilliseconds
    };

    static DateTime Trunc(DateTime d, long ticks) => new(d.Ticks - d.Ticks % ticks);

    static long DatePart(string part, DateTime d) => Part(part) switch
    {
        "year" => d.Year, "quarter" => (d.Month - 1) / 3 + 1, "month" => d.Month, "day" => d.Day,
        "week" => Inv.Calendar.GetWeekOfYear(d, CalendarWeekRule.FirstDay, DayOfWeek.Sunday),
        "weekday" => (int)d.DayOfWeek + 1, "hour" => d.Hour, "minute" => d.Minute, "second" => d.Second, _ => d.Millisecond
    };
}
