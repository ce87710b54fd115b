// Stand-in for Microsoft SQL Server: the server's catalogue (databases, logins, users) kept in
// master.sqlite, one SQLite file per database, and the functions SQL Server offers that SQLite lacks.
using System.Collections.Concurrent;
using System.Globalization;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn;

public sealed class Engine
{
    public readonly string Dir;
    public readonly ConcurrentDictionary<string, Procedure> Procedures = new(StringComparer.OrdinalIgnoreCase);
    /// <summary>Per database, its open transaction (SQLite lets one connection write); locked while used.</summary>
    public readonly Dictionary<string, Writer> Writers = new(StringComparer.OrdinalIgnoreCase);
    static int _spid = 50;
    /// <summary>The file with the sa password the SQL Server Express setup (stubs/SqlExpressSetup) was given for this instance; taken at the next login.</summary>
    readonly string _setupSaPasswordFile;

    public Engine(string dir, string saPassword, string instance)
    {
        Dir = dir;
        _setupSaPasswordFile = Path.Combine(dir, instance.ToUpperInvariant() + ".sapwd");
        Directory.CreateDirectory(dir);
        using var c = OpenFile("master", null);
        // The databases view gives every database state 0, ONLINE, as a fixed value in this stub,
        // whereas SQL Server's sys.databases shows each database's actual state. The
        // server_principals view likewise lists every login as type S, SQL_LOGIN, while SQL
        // Server's also lists Windows logins and server roles.
        Exec(c, @"CREATE TABLE IF NOT EXISTS sysdatabases(name NVARCHAR(128) COLLATE CI PRIMARY KEY, dbid INT, crdate DATETIME TEXT, filename NVARCHAR(260));
CREATE TABLE IF NOT EXISTS syslogins(name NVARCHAR(128) COLLATE CI PRIMARY KEY, loginname NVARCHAR(128) COLLATE CI, password NVARCHAR(128),
  dbname NVARCHAR(128) COLLATE CI, sysadmin INT DEFAULT 0, dbcreator INT DEFAULT 0, securityadmin INT DEFAULT 0, isntname INT DEFAULT 0,
  hasaccess INT DEFAULT 1, denylogin INT DEFAULT 0, createdate DATETIME TEXT);
CREATE TABLE IF NOT EXISTS sysdbusers(dbname NVARCHAR(128) COLLATE CI, name NVARCHAR(128) COLLATE CI, loginname NVARCHAR(128) COLLATE CI, PRIMARY KEY(dbname, name));
CREATE VIEW IF NOT EXISTS databases AS SELECT name, dbid AS database_id, crdate AS create_date, 0 AS state, 'ONLINE' AS state_desc FROM sysdatabases;
CREATE VIEW IF NOT EXISTS server_principals AS SELECT name, 'S' AS type, 'SQL_LOGIN' AS type_desc, rowid AS principal_id, dbname AS default_database_name, createdate AS create_date FROM syslogins;
CREATE VIEW IF NOT EXISTS sql_logins AS SELECT * FROM server_principals;");
        foreach (var db in new[] { "master", "tempdb", "model", "msdb" })
            Exec(c, "INSERT OR IGNORE INTO sysdatabases(name, dbid, crdate) VALUES (@n, (SELECT count(*)+1 FROM sysdatabases), @d)", ("@n", db), ("@d", Values.FromDateTime(DateTime.Now)));
        Exec(c, "INSERT OR IGNORE INTO syslogins(name, loginname, password, dbname, sysadmin, dbcreator, securityadmin, createdate) VALUES ('sa', 'sa', @p, 'master', 1, 1, 1, @d)",
            ("@p", saPassword), ("@d", Values.FromDateTime(DateTime.Now)));
        if (!string.IsNullOrEmpty(saPassword)) Exec(c, "UPDATE syslogins SET password = @p WHERE name = 'sa'", ("@p", saPassword));
    }

    public string FileOf(string db) => Path.Combine(Dir, db.ToLowerInvariant() + ".sqlite");

    public static int CompareCi(string a, string b) =>
        string.Compare(DateShape(a?.TrimEnd(' ')), DateShape(b?.TrimEnd(' ')), CultureInfo.InvariantCulture, CompareOptions.IgnoreCase);

    // "2024-05-06", "2024-05-06T07:08" and "2024-05-06 07:08:09.1" compare as the stored "2024-05-06 07:08:09.100".
    static string DateShape(string s)
    {
        if (s == null || s.Length < 10 || s.Length > 23 || s[4] != '-' || s[7] != '-' || !char.IsDigit(s[0]) || !char.IsDigit(s[9])) return s;
        if (s.Length == 10) return s + " 00:00:00.000";
        if ((s[10] != 'T' && s[10] != ' ') || s.Length < 16 || s[13] != ':') return s;
        const string full = "0000-00-00 00:00:00.000";
        return s.Substring(0, 10) + " " + s.Substring(11) + full.Substring(s.Length);
    }

    /// <summary>Opens a database file with the collation and functions; session may be null.</summary>
    public SqliteConnection OpenFile(string db, Session session)
    {
        var c = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = FileOf(db), Pooling = false }.ToString());
        c.Open();
        c.CreateCollation("CI", CompareCi);
        Functions.Register(c, session);
        Exec(c, "PRAGMA busy_timeout = 30000; PRAGMA journal_mode = WAL;");
        return c;
    }

    public static void Exec(SqliteConnection c, string sql, params (string, object)[] ps)
    {
        using var cmd = c.CreateCommand();
        cmd.CommandText = sql;
        foreach (var (n, v) in ps) cmd.Parameters.AddWithValue(n, v ?? DBNull.Value);
        cmd.ExecuteNonQuery();
    }

    public static int ExecRowsAffected(SqliteConnection c, string sql, params (string, object)[] ps)
    {
        using var cmd = c.CreateCommand();
        cmd.CommandText = sql;
        foreach (var (n, v) in ps) cmd.Parameters.AddWithValue(n, v ?? DBNull.Value);
        return cmd.ExecuteNonQuery();
    }

    public static object Scalar(SqliteConnection c, string sql, params (string, object)[] ps)
    {
        using var cmd = c.CreateCommand();
        cmd.CommandText = sql;
        foreach (var (n, v) in ps) cmd.Parameters.AddWithValue(n, v ?? DBNull.Value);
        return cmd.ExecuteScalar();
    }

    public Session Login(string user, string password, string database)
    {
        string dbname;
        bool sysadmin;
        using (var c = OpenFile("master", null))
        {
            if (File.Exists(_setupSaPasswordFile)) { Exec(c, "UPDATE syslogins SET password = @p WHERE name = 'sa'", ("@p", File.ReadAllText(_setupSaPasswordFile))); File.Delete(_setupSaPasswordFile); }
            using var cmd = c.CreateCommand();
            cmd.CommandText = "SELECT name, password, dbname, sysadmin FROM syslogins WHERE name = @n AND denylogin = 0";
            cmd.Parameters.AddWithValue("@n", user ?? "");
            using var r = cmd.ExecuteReader();
            if (!r.Read() || (r.IsDBNull(1) ? "" : r.GetString(1)) != (password ?? ""))
                throw new TsqlException(18456, $"Login failed for user '{user}'.", 14);
            user = r.GetString(0);
            dbname = r.IsDBNull(2) ? "master" : r.GetString(2);
            sysadmin = r.GetInt64(3) != 0;
        }
        if (string.IsNullOrEmpty(database)) database = dbname;
        var s = new Session(this, user, sysadmin, Interlocked.Increment(ref _spid));
        try { s.Use(database, true); }
        catch (TsqlException) { s.Dispose(); throw; }
        return s;
    }
}
