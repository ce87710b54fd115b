// Stand-in for Microsoft SQL Server: one login's session. Runs T-SQL batches, stored procedures and
// sp_executesql: control flow, variables and the catalogue here, queries and DML in SQLite.
using Microsoft.Data.Sqlite;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn;

public sealed class Var
{
    public SqlType Type;
    public object Value = DBNull.Value;
}

public sealed class Frame
{
    public readonly Dictionary<string, Var> Vars = new(StringComparer.OrdinalIgnoreCase);
    public readonly Dictionary<string, string> TableVars = new(StringComparer.OrdinalIgnoreCase);
    public string ProcName;
    public int ReturnValue;
    public TsqlException CaughtError;
}

public sealed class Procedure
{
    public string Name, Text;
    public ProcedureStatementBody Body;
}

enum Flow { Next, Return, Break, Continue }

/// <summary>
/// A database's open transaction. SQLite has one writer per file where SQL Server locks rows, so while it
/// is open the other sessions of the database run their requests on its connection, one request at a
/// time, and a transaction of theirs there as a savepoint (Joined): they read and change the rows it has
/// not touched as on SQL Server, and its owner never waits for them to get SQLite's write lock.
/// </summary>
public sealed class Writer
{
    public Session Owner, Joined, Using;
    public SqliteConnection Conn;
}

public sealed class Session : IDisposable
{
    readonly Engine _e;
    public readonly string Login;
    public readonly bool SysAdmin;
    public readonly int Spid;
    public string Database { get; private set; }
    /// <summary>
    /// Gives "dbo" for any sysadmin and otherwise the login name itself, while in SQL Server the
    /// user name is the database user the login is mapped to, which can differ from the login name.
    /// </summary>
    public string UserName => SysAdmin ? "dbo" : Login;
    public bool InMaster => Database.Equals("master", StringComparison.OrdinalIgnoreCase);
    string _loginDatabase;
    SqliteConnection _conn, _own;
    Writer _writer;
    int _tranCount;
    bool _noCount;
    long _rowCount;
    object _identity = DBNull.Value;
    int _depth;
    static int _tableVarSeq;

    public Session(Engine e, string login, bool sysadmin, int spid) { _e = e; Login = login; SysAdmin = sysadmin; Spid = spid; }

    public void Dispose()
    {
        try { using (Enter(true)) if (_tranCount > 0) EndTransaction(false); } catch { }
        _own?.Dispose();
        _conn = _own = null;
    }

    /// <summary>
    /// Only the open transaction, NOCOUNT and the database are put back here. SQL Server's
    /// connection reset also restores the other SET options and drops the session's temporary
    /// tables, which this keeps unless the database changes and the connection is reopened.
    /// </summary>
    public void Reset(bool keepTransaction)
    {
        using var entered = Enter(true);
        if (_tranCount > 0 && !keepTransaction) { try { EndTransaction(false); } catch { } }
        _noCount = false;
        if (!Database.Equals(_loginDatabase, StringComparison.OrdinalIgnoreCase) && _tranCount == 0) Use(_loginDatabase, false);
    }

    // ---------- the database's one writer ----------

    sealed class Leaving(Session s) : IDisposable { public void Dispose() => s.Leave(); }

    /// <summary>Starts a request: on the connection of the database's open transaction while there is one, once
    /// no other request runs there and no other session's transaction is open there (30 s, or lock time-out).</summary>
    public IDisposable Enter(bool force = false)
    {
        lock (_e.Writers)
        {
            _writer = Wait(force);
            _conn = _writer?.Conn ?? _own;
            if (_writer != null) _writer.Using = this;
        }
        return new Leaving(this);
    }

    Writer Wait(bool force)
    {
        var until = DateTime.UtcNow.AddSeconds(30);
        while (_e.Writers.TryGetValue(Database, out var w))
        {
            if ((w.Using == null || w.Using == this) && (w.Joined == null || w.Joined == this)) return w;
            var left = until - DateTime.UtcNow;
            if (left <= TimeSpan.Zero)
            {
                if (force) return w;
                // A request waits at most 30 seconds before error 1222, and a forced one then runs
                // anyway. SQL Server's default lock time-out is -1, which waits without limit
                // unless SET LOCK_TIMEOUT says otherwise.
                throw new TsqlException(1222, "Lock request time out period exceeded.");
            }
            Monitor.Wait(_e.Writers, left);
        }
        return null;
    }

    void Leave()
    {
        lock (_e.Writers)
        {
            if (_writer?.Using == this) _writer.Using = null;
            if (_writer != null && _writer.Owner != this && _writer.Joined != this) { _writer = null; _conn = _own; }
            Monitor.PulseAll(_e.Writers);
        }
    }

    void EndTransaction(bool commit)
    {
        _tranCount = 0;
        lock (_e.Writers)
        {
            var w = _writer;
            if (w == null || !_e.Writers.TryGetValue(Database, out var open) || open != w) { _writer = null; _conn = _own; return; }
            if (w.Owner == this)
            {
                _e.Writers.Remove(Database);
                _writer = null;
                Engine.Exec(_own, commit ? "COMMIT" : "ROLLBACK");
            }
            else
            {
                w.Joined = null;
                Engine.Exec(w.Conn, (commit ? "" : $"ROLLBACK TO joined{Spid}; ") + $"RELEASE joined{Spid}");
            }
        }
    }

    // ---------- databases and catalogue ----------

    SqliteConnection Master() => _e.OpenFile("master", null);

    public void Use(string db, bool atLogin)
    {
        string name;
        using (var m = Master())
            name = Engine.Scalar(m, "SELECT name FROM sysdatabases WHERE name = @n", ("@n", db)) as string;
        if (name == null || !HasAccess(name))
        {
            if (atLogin) throw new TsqlException(4060, $"Cannot open database \"{db}\" requested by the login. The login failed.", 11);
            if (name == null) throw new TsqlException(911, $"Database '{db}' does not exist. Make sure that the name is entered correctly.");
            throw new TsqlException(916, $"The server principal \"{Login}\" is not able to access the database \"{db}\" under the current security context.", 14);
        }
        if (_tranCount > 0) EndTransaction(false);
        _own?.Dispose();
        Database = name;
        if (atLogin) _loginDatabase = name;
        _conn = _own = _e.OpenFile(name, this);
        _columnTypes.Clear();
        if (!InMaster) Engine.Exec(_conn, "ATTACH DATABASE @f AS master", ("@f", _e.FileOf("master")));
        Engine.Exec(_conn, @"CREATE TABLE IF NOT EXISTS main.__procs(name NVARCHAR(128) COLLATE CI PRIMARY KEY, definition TEXT);
CREATE TEMP VIEW IF NOT EXISTS sysobjects AS SELECT name, rowid AS id, CASE type WHEN 'view' THEN 'V' ELSE 'U' END AS xtype, CASE type WHEN 'view' THEN 'V' ELSE 'U' END AS type
  FROM main.sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite%' AND name NOT LIKE '\_\_%' ESCAPE '\'
  UNION ALL SELECT name, 0, 'P', 'P' FROM main.__procs;
CREATE TEMP VIEW IF NOT EXISTS objects AS SELECT name, id AS object_id, type, type AS type_desc FROM sysobjects;
CREATE TEMP VIEW IF NOT EXISTS procedures AS SELECT name, 0 AS object_id, name AS ROUTINE_NAME, 'PROCEDURE' AS ROUTINE_TYPE FROM main.__procs;
CREATE TEMP VIEW IF NOT EXISTS routines AS SELECT * FROM procedures;
CREATE TEMP VIEW IF NOT EXISTS tables AS SELECT name, id AS object_id, name AS TABLE_NAME, 'dbo' AS TABLE_SCHEMA, '" + name.Replace("'", "''") + @"' AS TABLE_CATALOG,
  CASE type WHEN 'V' THEN 'VIEW' ELSE 'BASE TABLE' END AS TABLE_TYPE FROM sysobjects WHERE type IN ('U', 'V');");
    }

    public bool HasAccess(string db)
    {
        using var m = Master();
        if (Engine.Scalar(m, "SELECT name FROM sysdatabases WHERE name = @n", ("@n", db)) == null) return false;
        if (SysAdmin || db.Equals("master", StringComparison.OrdinalIgnoreCase) || db.Equals("tempdb", StringComparison.OrdinalIgnoreCase)) return true;
        return Engine.Scalar(m, "SELECT 1 FROM sysdbusers WHERE dbname = @d AND loginname = @l", ("@d", db), ("@l", Login)) != null;
    }

    public object DbId(string db)
    {
        using var m = Master();
        return Engine.Scalar(m, "SELECT dbid FROM sysdatabases WHERE name = @n", ("@n", db));
    }

    static string LastPart(string name)
    {
        var parts = name.Split('.');
        return parts[^1].Trim().Trim('[', ']', '"');
    }

    public object ObjectId(string name)
    {
        string n = LastPart(name);
        if (n.StartsWith("#"))
            return Engine.Scalar(_conn, "SELECT rowid FROM temp.sqlite_master WHERE name = @n COLLATE NOCASE AND type = 'table'", ("@n", n));
        var id = Engine.Scalar(_conn, "SELECT rowid FROM main.sqlite_master WHERE name = @n COLLATE NOCASE AND type IN ('table', 'view')", ("@n", n));
        if (id != null) return id;
        id = Engine.Scalar(_conn, "SELECT rowid FROM main.__procs WHERE name = @n", ("@n", n));
        return id == null ? null : (long)id + 1000000;
    }

    readonly Dictionary<string, Dictionary<string, SqlType>> _columnTypes = new(StringComparer.OrdinalIgnoreCase);

    /// <summary>The declared column types of a table as the translator names it ([T], temp.[T], master.[T]).</summary>
    public Dictionary<string, SqlType> ColumnTypes(string table)
    {
        if (_columnTypes.TryGetValue(table, out var r)) return r;
        r = new Dictionary<string, SqlType>(StringComparer.OrdinalIgnoreCase);
        int dot = table.IndexOf("].", StringComparison.Ordinal) < 0 ? table.IndexOf('.') : -1;
        string schema = dot > 0 ? table.Substring(0, dot) : "main", name = dot > 0 ? table.Substring(dot + 1) : table;
        using (var cmd = _conn.CreateCommand())
        {
            cmd.CommandText = $"PRAGMA {schema}.table_info({name})";
            using var rd = cmd.ExecuteReader();
            while (rd.Read()) r[rd.GetString(1)] = SqlType.FromDeclaration(rd.IsDBNull(2) ? null : rd.GetString(2));
        }
        if (r.Count > 0) _columnTypes[table] = r;
        return r;
    }

    // ---------- variables ----------

    public object GetVariable(Frame f, string name)
    {
        if (!f.Vars.TryGetValue(name, out var v))
            throw new TsqlException(137, $"Must declare the scalar variable \"{name}\".");
        return v.Value;
    }

    public object GlobalVariable(string name) => name.ToUpperInvariant() switch
    {
        "@@ROWCOUNT" => _rowCount,
        "@@IDENTITY" => _identity,
        "@@ERROR" => _lastError,
        "@@TRANCOUNT" => (long)_tranCount,
        "@@SPID" => (long)Spid,
        "@@SERVERNAME" => Server.Name,
        "@@VERSION" => "Microsoft SQL Server 2014 (stand-in)",
        "@@SERVICENAME" => "MSSQLSERVER",
        _ => throw new TsqlException(137, $"Must declare the scalar variable \"{name}\".")
    };

    public object Identity => _identity;

    public string TableVariable(Frame f, string name)
    {
        if (!f.TableVars.TryGetValue(name, out var t))
            throw new TsqlException(1087, $"Must declare the table variable \"{name}\".");
        return t;
    }

    void Assign(Frame f, string name, object value)
    {
        if (!f.Vars.TryGetValue(name, out var v))
            throw new TsqlException(137, $"Must declare the scalar variable \"{name}\".");
        v.Value = Values.Coerce(value, v.Type);
    }

    // ---------- entry points ----------

    static TSqlScript Parse(string sql)
    {
        var parser = new TSql160Parser(true);
        var script = (TSqlScript)parser.Parse(new StringReader(sql), out var errors);
        if (errors.Count > 0)
        {
            var e = errors[0];
            throw new TsqlException(102, e.Message) { Line = e.Line };
        }
        return script;
    }

    public void ExecuteBatch(string sql, Frame frame, Sink sink)
    {
        var script = Parse(sql);
        frame ??= new Frame();
        try
        {
            foreach (var batch in script.Batches)
            {
                var flow = Run(batch.Statements, frame, sink);
                if (flow == Flow.Return) break;
            }
        }
        finally { DropTableVariables(frame); }
    }

    /// <summary>sp_executesql: the text, the parameter declarations, then the named values.</summary>
    public void ExecuteSql(List<RpcParam> ps, Sink sink)
    {
        if (ps.Count == 0) throw new TsqlException(201, "Procedure or function 'sp_executesql' expects parameter '@statement', which was not supplied.");
        var frame = new Frame();
        foreach (var p in ps.Skip(2))
            frame.Vars[p.Name] = new Var { Type = p.Type, Value = p.Value };
        if (ps.Count > 1 && !Values.IsNull(ps[1].Value)) DeclareParams(Values.ToText(ps[1].Value), frame);
        ExecuteBatch(Values.ToText(ps[0].Value), frame, sink);
        foreach (var p in ps.Skip(2).Where(p => p.Output)) p.Value = frame.Vars[p.Name].Value;
    }

    // Gives the declared types of "@a int, @b nvarchar(10) OUTPUT" to the frame's variables.
    void DeclareParams(string decl, Frame frame)
    {
        if (string.IsNullOrWhiteSpace(decl)) return;
        var script = Parse("DECLARE " + System.Text.RegularExpressions.Regex.Replace(decl, @"\s+(OUTPUT|OUT)\b", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase));
        if (script.Batches[0].Statements[0] is DeclareVariableStatement d)
            foreach (var el in d.Declarations)
            {
                var t = SqlType.From(el.DataType);
                if (frame.Vars.TryGetValue(el.VariableName.Value, out var v)) { v.Type = t; v.Value = Values.Coerce(v.Value, t); }
                else frame.Vars[el.VariableName.Value] = new Var { Type = t };
            }
    }

    public int CallProcedure(string name, List<RpcParam> ps, Sink sink)
    {
        var args = ps.Select(p => new Arg { Name = p.Name, Value = p.Value, Output = p.Output, Set = v => p.Value = v }).ToList();
        return Call(name, args, sink, null);
    }

    sealed class Arg
    {
        public string Name;
        public object Value;
        public bool Output;
        public Action<object> Set;
    }

    int Call(string name, List<Arg> args, Sink sink, Frame caller)
    {
        string n = LastPart(name);
        if (n.StartsWith("sp_", StringComparison.OrdinalIgnoreCase) && SystemProcedure(n.ToLowerInvariant(), args, sink, caller, out int rc)) return rc;
        var proc = GetProcedure(n) ?? throw new TsqlException(2812, $"Could not find stored procedure '{name}'.");
        if (++_depth > 32) { _depth = 0; throw new TsqlException(217, "Maximum stored procedure nesting level exceeded (limit 32)."); }
        var frame = new Frame { ProcName = proc.Name };
        bool noCount = _noCount;
        try
        {
            var pars = proc.Body.Parameters;
            var used = new bool[args.Count];
            for (int i = 0; i < pars.Count; i++)
            {
                var p = pars[i];
                var t = SqlType.From(p.DataType);
                string pn = p.VariableName.Value;
                int k = args.FindIndex(a => a.Name != null && a.Name.Equals(pn, StringComparison.OrdinalIgnoreCase));
                // A nameless argument is matched by position even after named ones, while SQL
                // Server rejects a positional argument that follows a named one.
                if (k < 0 && i < args.Count && string.IsNullOrEmpty(args[i].Name)) k = i;
                object value;
                if (k >= 0) { used[k] = true; value = args[k].Value; }
                else if (p.Value != null) value = Eval(p.Value, frame);
                else throw new TsqlException(201, $"Procedure or function '{proc.Name}' expects parameter '{pn}', which was not supplied.") { Procedure = proc.Name };
                frame.Vars[pn] = new Var { Type = t, Value = Values.Coerce(value is DefaultLiteral ? DBNull.Value : value, t) };
            }
            for (int k = 0; k < args.Count; k++)
                if (!used[k])
                    throw new TsqlException(8145, $"{args[k].Name} is not a parameter for procedure {proc.Name}.") { Procedure = proc.Name };
            try
            {
                Run(proc.Body.StatementList.Statements, frame, sink);
            }
            catch (TsqlException ex)
            {
                if (string.IsNullOrEmpty(ex.Procedure)) ex.Procedure = proc.Name;
                throw;
            }
            finally { DropTableVariables(frame); }
            for (int i = 0; i < pars.Count; i++)
            {
                string pn = pars[i].VariableName.Value;
                int k = args.FindIndex(a => a.Name != null && a.Name.Equals(pn, StringComparison.OrdinalIgnoreCase));
                if (k < 0 && i < args.Count && string.IsNullOrEmpty(args[i].Name)) k = i;
                // A value goes back only when both the argument and the parameter are marked
                // OUTPUT. An OUTPUT argument for a parameter that is not OUTPUT passes silently
                // here, where SQL Server raises an error.
                if (k >= 0 && args[k].Output && pars[i].Modifier == ParameterModifier.Output) args[k].Set?.Invoke(frame.Vars[pn].Value);
            }
            return frame.ReturnValue;
        }
        finally { _noCount = noCount; _depth--; }
    }

    Procedure GetProcedure(string name)
    {
        string key = _e.FileOf(Database) + "|" + name;
        var def = Engine.Scalar(_conn, "SELECT definition FROM main.__procs WHERE name = @n", ("@n", name)) as string;
        if (def == null) return null;
        if (_e.Procedures.TryGetValue(key, out var p) && p.Text == def) return p;
        var script = Parse(def);
        var body = script.Batches[0].Statements[0] as ProcedureStatementBody
            ?? throw new TsqlException(2812, $"Could not find stored procedure '{name}'.");
        p = new Procedure { Name = Translator.ObjectName(body.ProcedureReference.Name), Text = def, Body = body };
        _e.Procedures[key] = p;
        return p;
    }

    bool SystemProcedure(string name, List<Arg> args, Sink sink, Frame caller, out int rc)
    {
        rc = 0;
        string A(int i) => i < args.Count && !Values.IsNull(args[i].Value) ? Values.ToText(args[i].Value) : null;
        switch (name)
        {
            case "sp_executesql":
                {
                    var ps = args.Select(a => new RpcParam { Name = a.Name, Value = a.Value, Output = a.Output, Type = Values.Infer(a.Value) ?? SqlType.NVarCharMaxT }).ToList();
                    ExecuteSql(ps, sink);
                    for (int i = 0; i < args.Count; i++) if (args[i].Output) args[i].Set?.Invoke(ps[i].Value);
                    return true;
                }
            case "sp_addsrvrolemember":
                SetServerRole(A(0), A(1), true); return true;
            case "sp_dropsrvrolemember":
                SetServerRole(A(0), A(1), false); return true;
            case "sp_addlogin":
                CreateLogin(A(0), A(1) ?? "", A(2)); return true;
            case "sp_droplogin":
                // A login that does not exist is deleted here without an error, and so are DROP
                // LOGIN and DROP USER below; SQL Server reports an error for a login or user that
                // is not there.
                using (var m = Master()) Engine.Exec(m, "DELETE FROM syslogins WHERE name = @n", ("@n", A(0)));
                return true;
            case "sp_defaultdb":
                using (var m = Master()) Engine.Exec(m, "UPDATE syslogins SET dbname = @d WHERE name = @n", ("@n", A(0)), ("@d", A(1)));
                return true;
            case "sp_password":
                // The old password, the first argument, is never checked here, while SQL Server
                // requires it from a login that is not sysadmin.
                using (var m = Master()) Engine.Exec(m, "UPDATE syslogins SET password = @p WHERE name = @n", ("@n", A(2) ?? Login), ("@p", A(1) ?? ""));
                return true;
            case "sp_grantdbaccess":
            case "sp_adduser":
                CreateUser(A(1) ?? A(0), A(0)); return true;
            case "sp_changedbowner":
                // The login gets a user named "dbo_" followed by the login name, while SQL Server
                // makes the login the database owner, mapped to the dbo user.
                CreateUser("dbo_" + A(0), A(0)); return true;
            case "sp_revokedbaccess":
            case "sp_dropuser":
                using (var m = Master()) Engine.Exec(m, "DELETE FROM sysdbusers WHERE dbname = @d AND name = @n", ("@d", Database), ("@n", A(0)));
                return true;
            // These four are accepted and do nothing here, where SQL Server changes role
            // membership, server settings or database options.
            case "sp_addrolemember":
            case "sp_droprolemember":
            case "sp_configure":
            case "sp_dboption":
                return true;
        }
        return false;
    }

    // ---------- statements ----------

    // Errors that end only their statement in SQL Server; the batch goes on (outside TRY).
    static readonly HashSet<int> StatementErrors = new() { 2627, 2601, 515, 547, 8152, 3902, 3903 };
    int _tryDepth;
    long _lastError;

    Flow Run(IList<TSqlStatement> statements, Frame f, Sink sink)
    {
        foreach (var st in statements)
        {
            Flow flow;
            try
            {
                try { flow = Exec(st, f, sink); }
                catch (SqliteException ex) { throw Map(ex, st); }
                // IF, WHILE and BEGIN...END leave @@ERROR as it is, so an IF that tests @@ERROR
                // still sees the failure inside its branch. In SQL Server every statement, an IF
                // included, resets @@ERROR.
                if (st is not IfStatement and not BeginEndBlockStatement and not WhileStatement) _lastError = 0;
            }
            catch (TsqlException ex)
            {
                if (ex.Line == 1) ex.Line = st.StartLine;
                if (string.IsNullOrEmpty(ex.Procedure) && f.ProcName != null) ex.Procedure = f.ProcName;
                _lastError = ex.Number;
                if (_tryDepth > 0 || !StatementErrors.Contains(ex.Number) && !ex.StatementOnly) throw;
                sink.Error(ex);
                flow = Flow.Next;
            }
            if (flow != Flow.Next) return flow;
        }
        return Flow.Next;
    }

    static TsqlException Map(SqliteException ex, TSqlStatement st)
    {
        string m = ex.Message;
        int a = m.IndexOf('\''), b = m.LastIndexOf('\'');
        string detail = a >= 0 && b > a ? m.Substring(a + 1, b - a - 1) : m;
        TsqlException r;
        if (detail.StartsWith("no such table: ")) r = new TsqlException(208, $"Invalid object name '{detail.Substring(15).Replace("main.", "")}'.");
        else if (detail.StartsWith("no such column: ")) r = new TsqlException(207, $"Invalid column name '{detail.Substring(16).Split('.').Last()}'.");
        else if (detail.StartsWith("UNIQUE constraint failed: "))
        {
            string tbl = detail.Substring(26).Split('.')[0];
            r = new TsqlException(2627, $"Violation of PRIMARY KEY constraint 'PK_{tbl}'. Cannot insert duplicate key in object 'dbo.{tbl}'.");
        }
        else if (detail.StartsWith("NOT NULL constraint failed: "))
        {
            var parts = detail.Substring(28).Split('.');
            r = new TsqlException(515, $"Cannot insert the value NULL into column '{parts.Last()}', table '{parts[0]}'; column does not allow nulls. INSERT fails.");
        }
        else if (detail.Contains("FOREIGN KEY")) r = new TsqlException(547, "The statement conflicted with a FOREIGN KEY constraint.");
        else if (detail.Contains("database is locked") || ex.SqliteErrorCode == 5) r = new TsqlException(1222, "Lock request time out period exceeded.");
        else if (detail.Contains("already exists")) r = new TsqlException(2714, $"There is already an object named in the database: {detail}");
        else r = new TsqlException(50000, "SQL Server stand-in (SQLite): " + detail + " in: " + Translator.Text(st));
        r.Line = st.StartLine;
        return r;
    }

    Flow Exec(TSqlStatement st, Frame f, Sink sink)
    {
        if (st is CreateTableStatement or AlterTableStatement or DropTableStatement or DeclareTableVariableStatement or UseStatement) _columnTypes.Clear();
        switch (st)
        {
            case SelectStatement sel: Select(sel, f, sink); return Flow.Next;
            case InsertStatement ins:
                if (ins.WithCtesAndXmlNamespaces != null) throw new TsqlException(102, "WITH before INSERT is not run by the stand-in.");
                Dml(new Translator(this, f), t => t.Insert(ins.InsertSpecification), sink, 0xC3, true);
                return Flow.Next;
            case UpdateStatement upd:
                if (upd.WithCtesAndXmlNamespaces != null) throw new TsqlException(102, "WITH before UPDATE is not run by the stand-in.");
                Dml(new Translator(this, f), t => t.Update(upd.UpdateSpecification), sink, 0xC5, false);
                return Flow.Next;
            case DeleteStatement del:
                if (del.WithCtesAndXmlNamespaces != null) throw new TsqlException(102, "WITH before DELETE is not run by the stand-in.");
                Dml(new Translator(this, f), t => t.Delete(del.DeleteSpecification), sink, 0xC4, false);
                return Flow.Next;
            case DeclareVariableStatement d:
                foreach (var el in d.Declarations)
                {
                    var t = SqlType.From(el.DataType);
                    f.Vars[el.VariableName.Value] = new Var { Type = t };
                    if (el.Value != null) Assign(f, el.VariableName.Value, Eval(el.Value, f));
                }
                return Flow.Next;
            case DeclareTableVariableStatement dt:
                {
                    string name = dt.Body.VariableName.Value;
                    string table = "__tv_" + Interlocked.Increment(ref _tableVarSeq) + "_" + name.TrimStart('@');
                    f.TableVars[name] = table;
                    foreach (var sql in new Translator(this, f).CreateTable("temp." + Translator.Id(table), dt.Body.Definition.ColumnDefinitions, dt.Body.Definition))
                        Engine.Exec(_conn, sql);
                    return Flow.Next;
                }
            case SetVariableStatement sv:
                {
                    if (sv.Expression == null) throw new TsqlException(102, "SET of a cursor is not run by the stand-in.");
                    object value = Eval(sv.Expression, f);
                    string vn = sv.Variable.Name;
                    switch (sv.AssignmentKind)
                    {
                        case AssignmentKind.Equals: break;
                        case AssignmentKind.AddEquals:
                            {
                                var cur = GetVariable(f, vn);
                                value = Values.IsNull(cur) || Values.IsNull(value) ? DBNull.Value
                                    : cur is string cs ? cs + Values.ToText(value)
                                    : cur is long cl && value is long vl ? cl + vl : Values.ToDouble(cur) + Values.ToDouble(value);
                                break;
                            }
                        case AssignmentKind.SubtractEquals:
                            {
                                var cur = GetVariable(f, vn);
                                value = Values.IsNull(cur) || Values.IsNull(value) ? DBNull.Value
                                    : cur is long cl && value is long vl ? cl - vl : Values.ToDouble(cur) - Values.ToDouble(value);
                                break;
                            }
                        default: throw new TsqlException(102, "This compound assignment is not run by the stand-in.");
                    }
                    Assign(f, vn, value);
                    _rowCount = 1;
                    return Flow.Next;
                }
            case PredicateSetStatement ps:
                if ((ps.Options & SetOptions.NoCount) != 0) _noCount = ps.IsOn;
                return Flow.Next;
            // The SET options, permission statements, ALTER DATABASE, constraint changes,
            // CHECKPOINT, DBCC and ALTER AUTHORIZATION listed here are accepted and have no
            // effect. SET ROWCOUNT, for one, limits nothing.
            case SetTransactionIsolationLevelStatement:
            case SetIdentityInsertStatement:
            case SetRowCountStatement:
            case SetCommandStatement:
            case SetOnOffStatement:
            case GrantStatement:
            case DenyStatement:
            case RevokeStatement:
            case AlterDatabaseStatement:
            case AlterTableConstraintModificationStatement:
            case CheckpointStatement:
            case DbccStatement:
            case AlterAuthorizationStatement:
                return Flow.Next;
            case IfStatement iff:
                if (EvalBool(iff.Predicate, f)) return Exec(iff.ThenStatement, f, sink);
                return iff.ElseStatement != null ? Exec(iff.ElseStatement, f, sink) : Flow.Next;
            case WhileStatement wh:
                while (EvalBool(wh.Predicate, f))
                {
                    var flow = Exec(wh.Statement, f, sink);
                    if (flow == Flow.Break) break;
                    if (flow == Flow.Return) return flow;
                }
                return Flow.Next;
            case BreakStatement: return Flow.Break;
            case ContinueStatement: return Flow.Continue;
            case BeginEndBlockStatement be: return Run(be.StatementList.Statements, f, sink);
            case ReturnStatement ret:
                f.ReturnValue = ret.Expression != null ? (int)Values.ToLong(Eval(ret.Expression, f)) : 0;
                return Flow.Return;
            case TryCatchStatement tc:
                try { _tryDepth++; return Run(tc.TryStatements.Statements, f, sink); }
                catch (TsqlException ex)
                {
                    _tryDepth--;
                    f.CaughtError = ex;
                    try { return Run(tc.CatchStatements.Statements, f, sink); }
                    finally { _tryDepth++; }
                }
                finally { _tryDepth--; }
            case PrintStatement pr: sink.Info(Values.ToText(Eval(pr.Expression, f))); return Flow.Next;
            case RaiseErrorStatement re:
                {
                    var first = Eval(re.FirstParameter, f);
                    int sev = (int)Values.ToLong(Eval(re.SecondParameter, f));
                    int state = (int)Values.ToLong(Eval(re.ThirdParameter, f));
                    // A message number is shown as "Error N" here, while SQL Server takes the text
                    // for that number from sys.messages.
                    string msg = first is long id ? $"Error {id}" : Values.ToText(first);
                    var args = re.OptionalParameters.Select(p => Eval(p, f)).ToList();
                    int k = 0;
                    // Flags, width and precision in a format such as %5d are dropped, and each
                    // argument is written as plain text, while SQL Server's RAISERROR applies
                    // them.
                    msg = System.Text.RegularExpressions.Regex.Replace(msg, "%[-+ 0#]*[0-9]*[sdiuxX]", _ => k < args.Count ? Values.ToText(args[k++]) : "(null)");
                    if (sev < 11) { sink.Info(msg); return Flow.Next; }
                    throw new TsqlException(first is long n ? (int)n : 50000, msg, sev) { State = state, StatementOnly = sev < 20 };
                }
            case ThrowStatement th:
                if (th.ErrorNumber == null) throw f.CaughtError ?? new TsqlException(10704, "To rethrow an error, a THROW statement must be used inside a CATCH block.");
                throw new TsqlException((int)Values.ToLong(Eval(th.ErrorNumber, f)), Values.ToText(Eval(th.Message, f))) { State = (int)Values.ToLong(Eval(th.State, f)) };
            case BeginTransactionStatement: BeginTransaction(sink); return Flow.Next;
            case CommitTransactionStatement: CommitTransaction(sink); return Flow.Next;
            case RollbackTransactionStatement:
                // A savepoint name is not told apart: the whole transaction is rolled back.
                RollbackTransaction(sink);
                return Flow.Next;
            case SaveTransactionStatement: return Flow.Next;
            case UseStatement use: Use(use.DatabaseName.Value, false); return Flow.Next;
            case ExecuteStatement ex: Execute(ex, f, sink); return Flow.Next;
            case CreateDatabaseStatement cd: CreateDatabase(cd.DatabaseName.Value); return Flow.Next;
            case DropDatabaseStatement dd:
                foreach (var db in dd.Databases) DropDatabase(db.Value, dd.IsIfExists);
                return Flow.Next;
            case CreateLoginStatement cl:
                {
                    if (cl.Source is not PasswordCreateLoginSource src) throw new TsqlException(15401, "Windows NT user or group not found: only SQL logins are run by the stand-in.");
                    string db = src.Options.OfType<IdentifierPrincipalOption>().FirstOrDefault(o => o.OptionKind == PrincipalOptionKind.DefaultDatabase)?.Identifier.Value;
                    CreateLogin(cl.Name.Value, Values.ToText(Eval(src.Password, f)), db);
                    return Flow.Next;
                }
            case AlterLoginOptionsStatement al:
                using (var m = Master())
                {
                    foreach (var o in al.Options)
                    {
                        if (o is PasswordAlterPrincipalOption pw) Engine.Exec(m, "UPDATE syslogins SET password = @p WHERE name = @n", ("@n", al.Name.Value), ("@p", Values.ToText(Eval(pw.Password, f))));
                        else if (o is IdentifierPrincipalOption io && io.OptionKind == PrincipalOptionKind.DefaultDatabase)
                            Engine.Exec(m, "UPDATE syslogins SET dbname = @d WHERE name = @n", ("@n", al.Name.Value), ("@d", io.Identifier.Value));
                    }
                }
                return Flow.Next;
            // ALTER LOGIN ENABLE or DISABLE, ALTER ROLE below and CREATE SCHEMA further down
            // change nothing here, unlike SQL Server.
            case AlterLoginEnableDisableStatement:
                return Flow.Next;
            case DropLoginStatement dl:
                using (var m = Master()) Engine.Exec(m, "DELETE FROM syslogins WHERE name = @n", ("@n", dl.Name.Value));
                return Flow.Next;
            case CreateUserStatement cu:
                CreateUser(cu.Name.Value, cu.UserLoginOption?.Identifier?.Value ?? cu.Name.Value);
                return Flow.Next;
            case DropUserStatement du:
                using (var m = Master()) Engine.Exec(m, "DELETE FROM sysdbusers WHERE dbname = @d AND name = @n", ("@d", Database), ("@n", du.Name.Value));
                return Flow.Next;
            case AlterServerRoleStatement sr:
                if (sr.Action is AddMemberAlterRoleAction add) SetServerRole(add.Member.Value, sr.Name.Value, true);
                else if (sr.Action is DropMemberAlterRoleAction drop) SetServerRole(drop.Member.Value, sr.Name.Value, false);
                return Flow.Next;
            case AlterRoleStatement:
                return Flow.Next;
            case CreateTableStatement ct:
                {
                    string name = Translator.ObjectName(ct.SchemaObjectName);
                    if (ObjectId(name) != null) throw new TsqlException(2714, $"There is already an object named '{name}' in the database.");
                    var t = new Translator(this, f);
                    foreach (var sql in t.CreateTable(t.Table(ct.SchemaObjectName), ct.Definition.ColumnDefinitions, ct.Definition))
                        Engine.Exec(_conn, sql);
                    return Flow.Next;
                }
            case AlterTableAddTableElementStatement at:
                {
                    var t = new Translator(this, f);
                    string table = t.Table(at.SchemaObjectName);
                    foreach (var col in at.Definition.ColumnDefinitions)
                    {
                        string def = t.CreateTable("x", new[] { col }, null)[0];
                        def = def.Substring(def.IndexOf('(') + 1);
                        Engine.Exec(_conn, $"ALTER TABLE {table} ADD COLUMN {def.Substring(0, def.Length - 1)}");
                    }
                    return Flow.Next;
                }
            case DropTableStatement dt:
                foreach (var o in dt.Objects)
                    Engine.Exec(_conn, "DROP TABLE " + (dt.IsIfExists ? "IF EXISTS " : "") + new Translator(this, f).Table(o));
                return Flow.Next;
            case TruncateTableStatement tt:
                Engine.Exec(_conn, "DELETE FROM " + new Translator(this, f).Table(tt.TableName));
                return Flow.Next;
            case CreateIndexStatement ci:
                {
                    var t = new Translator(this, f);
                    string tname = Translator.ObjectName(ci.OnName);
                    Engine.Exec(_conn, $"CREATE {(ci.Unique ? "UNIQUE " : "")}INDEX IF NOT EXISTS {Translator.Id(tname + "_" + ci.Name.Value)} ON {t.Table(ci.OnName)} ("
                        + string.Join(", ", ci.Columns.Select(c => Translator.Id(c.Column.MultiPartIdentifier.Identifiers.Last()))) + ")");
                    return Flow.Next;
                }
            case DropIndexStatement di:
                foreach (var c in di.DropIndexClauses.OfType<DropIndexClause>())
                    Engine.Exec(_conn, "DROP INDEX IF EXISTS " + Translator.Id(Translator.ObjectName(c.Object) + "_" + c.Index.Value));
                return Flow.Next;
            case CreateViewStatement cv:
                {
                    var t = new Translator(this, f);
                    string cols = cv.Columns.Count > 0 ? " (" + string.Join(", ", cv.Columns.Select(Translator.Id)) + ")" : "";
                    Engine.Exec(_conn, $"CREATE VIEW {t.Table(cv.SchemaObjectName)}{cols} AS {t.Query(cv.SelectStatement.QueryExpression)}");
                    return Flow.Next;
                }
            case DropViewStatement dv:
                foreach (var o in dv.Objects)
                    Engine.Exec(_conn, "DROP VIEW " + (dv.IsIfExists ? "IF EXISTS " : "") + new Translator(this, f).Table(o));
                return Flow.Next;
            case ProcedureStatementBody pb:
                {
                    if (pb is not CreateProcedureStatement && pb is not AlterProcedureStatement && pb is not CreateOrAlterProcedureStatement)
                        throw new TsqlException(102, "This kind of procedure statement is not run by the stand-in.");
                    string name = Translator.ObjectName(pb.ProcedureReference.Name);
                    bool exists = Engine.Scalar(_conn, "SELECT 1 FROM main.__procs WHERE name = @n", ("@n", name)) != null;
                    if (pb is CreateProcedureStatement && exists) throw new TsqlException(2714, $"There is already an object named '{name}' in the database.");
                    if (pb is AlterProcedureStatement && !exists) throw new TsqlException(208, $"Invalid object name '{name}'.");
                    Engine.Exec(_conn, "INSERT OR REPLACE INTO main.__procs(name, definition) VALUES (@n, @d)", ("@n", name), ("@d", Translator.Text(pb)));
                    return Flow.Next;
                }
            case DropProcedureStatement dp:
                foreach (var o in dp.Objects)
                {
                    string name = Translator.ObjectName(o);
                    int n = Engine.ExecRowsAffected(_conn, "DELETE FROM main.__procs WHERE name = @n", ("@n", name));
                    if (n == 0 && !dp.IsIfExists) throw new TsqlException(3701, $"Cannot drop the procedure '{name}', because it does not exist or you do not have permission.");
                }
                return Flow.Next;
            case CreateSchemaStatement:
                return Flow.Next;
            default:
                throw new TsqlException(102, $"The SQL Server stand-in does not run {st.GetType().Name} (line {st.StartLine}): {Translator.Text(st)}") { Line = st.StartLine };
        }
    }

    void Execute(ExecuteStatement ex, Frame f, Sink sink)
    {
        var spec = ex.ExecuteSpecification;
        switch (spec.ExecutableEntity)
        {
            case ExecutableStringList sl:
                {
                    string sql = string.Concat(sl.Strings.Select(s => Values.ToText(Eval(s, f))));
                    ExecuteBatch(sql, null, sink);
                    return;
                }
            case ExecutableProcedureReference pr:
                {
                    string name = pr.ProcedureReference.ProcedureReference != null
                        ? string.Join(".", pr.ProcedureReference.ProcedureReference.Name.Identifiers.Select(i => i.Value))
                        : Values.ToText(GetVariable(f, pr.ProcedureReference.ProcedureVariable.Name));
                    var args = new List<Arg>();
                    foreach (var p in pr.Parameters)
                    {
                        var a = new Arg { Name = p.Variable?.Name, Output = p.IsOutput };
                        a.Value = p.ParameterValue is DefaultLiteral ? null : Eval(p.ParameterValue, f);
                        if (p.IsOutput && p.ParameterValue is VariableReference vr) a.Set = v => Assign(f, vr.Name, v);
                        if (p.ParameterValue is DefaultLiteral) continue;
                        args.Add(a);
                    }
                    int rc = Call(name, args, sink, f);
                    if (spec.Variable != null) Assign(f, spec.Variable.Name, (long)rc);
                    return;
                }
            default: throw new TsqlException(102, "This EXEC form is not run by the stand-in.");
        }
    }

    // ---------- catalogue changes ----------

    void CreateDatabase(string name)
    {
        using var m = Master();
        if (Engine.Scalar(m, "SELECT name FROM sysdatabases WHERE name = @n", ("@n", name)) != null)
            throw new TsqlException(1801, $"Database '{name}' already exists. Choose a different database name.");
        if (!SysAdmin && !(Engine.Scalar(m, "SELECT dbcreator FROM syslogins WHERE name = @n", ("@n", Login)) is long dc && dc != 0))
            throw new TsqlException(262, "CREATE DATABASE permission denied in database 'master'.", 14);
        foreach (var ext in new[] { "", "-wal", "-shm" }) File.Delete(_e.FileOf(name) + ext);
        using (_e.OpenFile(name, null)) { }
        Engine.Exec(m, "INSERT INTO sysdatabases(name, dbid, crdate, filename) VALUES (@n, (SELECT max(dbid) + 1 FROM sysdatabases), @d, @f)",
            ("@n", name), ("@d", Values.FromDateTime(DateTime.Now)), ("@f", _e.FileOf(name)));
        if (!SysAdmin) Engine.Exec(m, "INSERT OR IGNORE INTO sysdbusers(dbname, name, loginname) VALUES (@d, 'dbo', @l)", ("@d", name), ("@l", Login));
    }

    void DropDatabase(string name, bool ifExists)
    {
        using var m = Master();
        string real = Engine.Scalar(m, "SELECT name FROM sysdatabases WHERE name = @n", ("@n", name)) as string;
        if (real == null)
        {
            if (ifExists) return;
            throw new TsqlException(3701, $"Cannot drop the database '{name}', because it does not exist or you do not have permission.");
        }
        // Only this session's own database is checked, while SQL Server refuses to drop a database
        // that any connection is using.
        if (real.Equals(Database, StringComparison.OrdinalIgnoreCase))
            throw new TsqlException(3702, $"Cannot drop database \"{real}\" because it is currently in use.");
        Engine.Exec(m, "DELETE FROM sysdatabases WHERE name = @n", ("@n", real));
        Engine.Exec(m, "DELETE FROM sysdbusers WHERE dbname = @n", ("@n", real));
        foreach (var ext in new[] { "", "-wal", "-shm" }) File.Delete(_e.FileOf(real) + ext);
        foreach (var k in _e.Procedures.Keys.Where(k => k.StartsWith(_e.FileOf(real) + "|")).ToList()) _e.Procedures.TryRemove(k, out _);
    }

    /// <summary>
    /// No permission is checked before a login or a user is made, while SQL Server requires ALTER
    /// ANY LOGIN or ALTER ANY USER.
    /// </summary>
    void CreateLogin(string name, string password, string db)
    {
        using var m = Master();
        if (Engine.Scalar(m, "SELECT name FROM syslogins WHERE name = @n", ("@n", name)) != null)
            throw new TsqlException(15025, $"The server principal '{name}' already exists.");
        Engine.Exec(m, "INSERT INTO syslogins(name, loginname, password, dbname, createdate) VALUES (@n, @n, @p, @d, @c)",
            ("@n", name), ("@p", password), ("@d", db ?? "master"), ("@c", Values.FromDateTime(DateTime.Now)));
    }

    void CreateUser(string name, string login)
    {
        using var m = Master();
        if (Engine.Scalar(m, "SELECT name FROM syslogins WHERE name = @n", ("@n", login)) == null)
            throw new TsqlException(15007, $"'{login}' is not a valid login or you do not have permission.");
        if (Engine.Scalar(m, "SELECT name FROM sysdbusers WHERE dbname = @d AND name = @n", ("@d", Database), ("@n", name)) != null)
            throw new TsqlException(15023, $"User, group, or role '{name}' already exists in the current database.");
        Engine.Exec(m, "INSERT INTO sysdbusers(dbname, name, loginname) VALUES (@d, @n, @l)", ("@d", Database), ("@n", name), ("@l", login));
    }

    void SetServerRole(string login, string role, bool on)
    {
        // Any other role name is ignored without an error, while SQL Server applies its other
        // fixed server roles and refuses a name that is not a role.
        string col = role?.ToLowerInvariant() switch { "sysadmin" => "sysadmin", "dbcreator" => "dbcreator", "securityadmin" => "securityadmin", _ => null };
        if (col == null) return;
        using var m = Master();
        Engine.Exec(m, $"UPDATE syslogins SET {col} = @v WHERE name = @n", ("@n", login), ("@v", on ? 1L : 0L));
    }

    // ---------- transactions ----------

    public void BeginTransaction(Sink sink)
    {
        if (_tranCount == 0)
        {
            lock (_e.Writers)
            {
                var w = Wait(false);
                if (w == null)
                {
                    Engine.Exec(_own, "BEGIN IMMEDIATE");
                    _e.Writers[Database] = _writer = new Writer { Owner = this, Using = this, Conn = _own };
                }
                else
                {
                    Engine.Exec(w.Conn, $"SAVEPOINT joined{Spid}");
                    w.Joined = w.Using = this;
                    _writer = w;
                    _conn = w.Conn;
                }
            }
            sink.Transaction(8);
        }
        _tranCount++;
    }

    public void CommitTransaction(Sink sink)
    {
        if (_tranCount == 0) throw new TsqlException(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
        if (--_tranCount == 0) { EndTransaction(true); sink.Transaction(9); }
    }

    public void RollbackTransaction(Sink sink, bool fromClient = false)
    {
        if (_tranCount == 0 && fromClient) return;
        if (_tranCount == 0) throw new TsqlException(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
        EndTransaction(false);
        sink.Transaction(10);
    }

    // ---------- queries ----------

    void Dml(Translator t, Func<Translator, string> build, Sink sink, int curCmd, bool insert)
    {
        string sql = build(t);
        using var cmd = Command(sql, t.Params);
        long n = cmd.ExecuteNonQuery();
        _rowCount = n;
        // @@IDENTITY takes SQLite's last inserted rowid after any insert that added rows, so a
        // table without an identity column also sets it. In SQL Server such an insert makes
        // @@IDENTITY NULL.
        if (insert && n > 0) _identity = Engine.Scalar(_conn, "SELECT last_insert_rowid()");
        if (!_noCount) sink.Count(n, curCmd);
    }

    SqliteCommand Command(string sql, Dictionary<string, object> ps)
    {
        var cmd = _conn.CreateCommand();
        cmd.CommandText = sql;
        cmd.CommandTimeout = 600;
        foreach (var (k, v) in ps) cmd.Parameters.AddWithValue(k, v ?? DBNull.Value);
        return cmd;
    }

    void Select(SelectStatement sel, Frame f, Sink sink)
    {
        if (sel.Into != null) throw new TsqlException(102, "SELECT INTO is not run by the stand-in.");
        var t = new Translator(this, f);
        string with = "";
        if (sel.WithCtesAndXmlNamespaces != null)
            with = "WITH " + string.Join(", ", sel.WithCtesAndXmlNamespaces.CommonTableExpressions.Select(c =>
                Translator.Id(c.ExpressionName) + (c.Columns.Count > 0 ? " (" + string.Join(", ", c.Columns.Select(Translator.Id)) + ")" : "")
                + " AS (" + t.Query(c.QueryExpression) + ")")) + " ";
        var q = sel.QueryExpression;
        var spec = q as QuerySpecification;
        string sql = with + t.Query(q);
        if (spec != null && spec.SelectElements.Any(e => e is SelectSetVariable))
        {
            var vars = spec.SelectElements.Select(e => (e as SelectSetVariable)?.Variable.Name
                ?? throw new TsqlException(141, "A SELECT statement that assigns a value to a variable must not be combined with data-retrieval operations.")).ToList();
            var kinds = spec.SelectElements.Cast<SelectSetVariable>().Select(e => e.AssignmentKind).ToList();
            using var cmd = Command(sql, t.Params);
            using var r = cmd.ExecuteReader();
            long n = 0;
            while (r.Read())
            {
                n++;
                for (int i = 0; i < vars.Count; i++)
                {
                    object v = r.GetValue(i);
                    if (kinds[i] == AssignmentKind.AddEquals)
                    {
                        var cur = GetVariable(f, vars[i]);
                        v = Values.IsNull(cur) || Values.IsNull(v) ? DBNull.Value : cur is string cs ? cs + Values.ToText(v) : Values.ToDouble(cur) + Values.ToDouble(v);
                    }
                    Assign(f, vars[i], v);
                }
            }
            _rowCount = n;
            if (!_noCount) sink.Count(n, 0xC1);
            return;
        }
        var from = spec != null && spec.SelectElements.All(e => e is SelectScalarExpression) ? FromTables(spec, t) : null;
        var hints = from != null ? spec.SelectElements.Cast<SelectScalarExpression>().Select(e => Hint(e.Expression, f, from)).ToList() : null;
        var (names, types, rows) = Query(sql, t.Params, hints);
        _rowCount = rows.Count;
        sink.Rows(names, types, rows, !_noCount);
    }

    (List<string>, List<TdsType>, List<object[]>) Query(string sql, Dictionary<string, object> ps, List<SqlType> hints)
    {
        using var cmd = Command(sql, ps);
        using var r = cmd.ExecuteReader();
        int n = r.FieldCount;
        var names = new List<string>();
        var decl = new SqlType[n];
        for (int i = 0; i < n; i++)
        {
            string name = r.GetName(i);
            names.Add(name.StartsWith(Translator.NoName) ? "" : name);
            decl[i] = hints != null && i < hints.Count ? hints[i] : null;
        }
        var rows = new List<object[]>();
        while (r.Read())
        {
            var row = new object[n];
            for (int i = 0; i < n; i++)
            {
                if (rows.Count == 0 && decl[i] == null)
                {
                    try { decl[i] = SqlType.FromDeclaration(r.GetDataTypeName(i)); } catch (Exception) { }
                    if (decl[i]?.Kind == SqlKind.NVarChar && r.IsDBNull(i) == false && r.GetValue(i) is not string) decl[i] = null;
                }
                row[i] = r.GetValue(i);
            }
            rows.Add(row);
        }
        if (rows.Count == 0)
            for (int i = 0; i < n; i++)
                if (decl[i] == null) try { decl[i] = SqlType.FromDeclaration(r.GetDataTypeName(i)); } catch (Exception) { }
        var types = new List<TdsType>();
        for (int i = 0; i < n; i++)
        {
            var t = decl[i];
            if (t == null)
                foreach (var row in rows)
                    if (!Values.IsNull(row[i])) { t = Values.Infer(row[i]) ?? SqlType.NVarCharT; break; }
            t ??= SqlType.NVarCharT;
            int maxLen = 0;
            foreach (var row in rows)
            {
                row[i] = Values.Coerce(row[i], t.Kind == SqlKind.NVarChar ? SqlType.NVarCharMaxT : t);
                if (row[i] is string s && s.Length > maxLen) maxLen = s.Length;
            }
            // A character column is described as nvarchar(4000), or as nvarchar(max) once a
            // returned value is longer than 4000 characters, judged only from the rows sent. SQL
            // Server describes the column with its declared length.
            if (t.Kind == SqlKind.NVarChar) t = new SqlType(SqlKind.NVarChar) { Length = maxLen > 4000 ? -1 : 4000 };
            types.Add(TdsType.Of(t));
        }
        return (names, types, rows);
    }

    // The named tables of a query's FROM clause, with the alias each is known by.
    List<(string, string)> FromTables(QuerySpecification spec, Translator t)
    {
        var r = new List<(string, string)>();
        void Walk(TableReference x)
        {
            switch (x)
            {
                case NamedTableReference n when !n.SchemaObject.BaseIdentifier.Value.StartsWith("#"):
                    try { r.Add((n.Alias?.Value ?? n.SchemaObject.BaseIdentifier.Value, t.Table(n.SchemaObject))); } catch (TsqlException) { }
                    break;
                case JoinTableReference j: Walk(j.FirstTableReference); Walk(j.SecondTableReference); break;
                case JoinParenthesisTableReference p: Walk(p.Join); break;
            }
        }
        foreach (var x in spec.FromClause?.TableReferences ?? (IList<TableReference>)Array.Empty<TableReference>()) Walk(x);
        return r;
    }

    // The type a select expression has in SQL Server, where the SQLite result does not tell it.
    SqlType Hint(ScalarExpression e, Frame f, List<(string alias, string table)> from)
    {
        switch (e)
        {
            case VariableReference v: return f.Vars.TryGetValue(v.Name, out var var) ? var.Type : null;
            case ColumnReferenceExpression c when c.MultiPartIdentifier != null && from != null:
                {
                    var ids = c.MultiPartIdentifier.Identifiers;
                    string col = ids[^1].Value, alias = ids.Count > 1 ? ids[^2].Value : null;
                    foreach (var (a, table) in from)
                        if ((alias == null || alias.Equals(a, StringComparison.OrdinalIgnoreCase)) && ColumnTypes(table).TryGetValue(col, out var ct) && ct != null)
                            return ct;
                    return null;
                }
            case CastCall c: return SqlType.From(c.DataType);
            case ConvertCall c: return SqlType.From(c.DataType);
            case IntegerLiteral: return SqlType.IntT;
            case StringLiteral: return SqlType.NVarCharT;
            case ParenthesisExpression p: return Hint(p.Expression, f, from);
            case SearchedCaseExpression sc: return sc.WhenClauses.Select(w => Hint(w.ThenExpression, f, from)).FirstOrDefault(x => x != null);
            case GlobalVariableExpression: return SqlType.IntT;
            case FunctionCall fc:
                switch (fc.FunctionName.Value.ToLowerInvariant())
                {
                    case "count": case "len": case "charindex": case "datediff": case "datepart": case "year": case "month": case "day": return SqlType.IntT;
                    case "newid": return SqlType.GuidT;
                    case "getdate": case "getutcdate": case "dateadd": return SqlType.DateTimeT;
                    case "isnull": return fc.Parameters.Count > 0 ? Hint(fc.Parameters[0], f, from) ?? Hint(fc.Parameters[1], f, from) : null;
                    case "max": case "min": return fc.Parameters.Count > 0 ? Hint(fc.Parameters[0], f, from) : null;
                }
                return null;
            default: return null;
        }
    }

    object Eval(ScalarExpression e, Frame f)
    {
        switch (e)
        {
            case null: return DBNull.Value;
            case StringLiteral s: return s.Value;
            case IntegerLiteral i: return long.Parse(i.Value);
            case NullLiteral: return DBNull.Value;
            case VariableReference v: return GetVariable(f, v.Name);
            case UnaryExpression { UnaryExpressionType: UnaryExpressionType.Negative, Expression: IntegerLiteral il }: return -long.Parse(il.Value);
        }
        var t = new Translator(this, f);
        string sql = "SELECT " + t.Expr(e);
        using var cmd = Command(sql, t.Params);
        return cmd.ExecuteScalar() ?? DBNull.Value;
    }

    bool EvalBool(BooleanExpression b, Frame f)
    {
        var t = new Translator(this, f);
        using var cmd = Command("SELECT CASE WHEN " + t.Bool(b) + " THEN 1 ELSE 0 END", t.Params);
        return Convert.ToInt64(cmd.ExecuteScalar()) == 1;
    }

    void DropTableVariables(Frame f)
    {
        foreach (var t in f.TableVars.Values)
            try { Engine.Exec(_conn, "DROP TABLE IF EXISTS temp." + Translator.Id(t)); } catch (SqliteException) { }
        f.TableVars.Clear();
    }
}
