// Stand-in for Microsoft SQL Server: turns the T-SQL that ScriptDom parsed (queries, DML, table
// definitions) into SQLite SQL; variables become bound parameters, names lose dbo. and [brackets].
using System.Globalization;
using System.Text;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn;

public sealed class Translator
{
    readonly Session _s;
    readonly Frame _f;
    public readonly Dictionary<string, object> Params = new();
    int _noname;
    public const string NoName = "__noname_";

    public Translator(Session s, Frame f) { _s = s; _f = f; }

    static TsqlException Unsupported(TSqlFragment f) =>
        new(102, $"The SQL Server stand-in does not run {f.GetType().Name} (line {f.StartLine}): {Text(f)}") { Line = f.StartLine };

    public static string Text(TSqlFragment f)
    {
        if (f.ScriptTokenStream == null) return f.GetType().Name;
        var sb = new StringBuilder();
        for (int i = f.FirstTokenIndex; i <= f.LastTokenIndex && i >= 0; i++) sb.Append(f.ScriptTokenStream[i].Text);
        return sb.ToString();
    }

    public static string Id(Identifier i) => Id(i.Value);
    public static string Id(string name) => "[" + name.Replace("]", "") + "]";

    string Param(string name, object value)
    {
        string key = "@" + name.TrimStart('@').ToLowerInvariant().Replace("@", "_g_");
        Params[key] = value ?? DBNull.Value;
        return key;
    }

    // ---------- names ----------

    static readonly HashSet<string> ServerViews = new(StringComparer.OrdinalIgnoreCase)
        { "sysdatabases", "syslogins", "databases", "server_principals", "sql_logins", "sysdbusers" };

    public string Table(SchemaObjectName n)
    {
        string name = n.BaseIdentifier.Value;
        // Temporary tables go to SQLite's temp schema under their own name, whereas SQL Server
        // keeps them in tempdb.
        if (name.StartsWith("#")) return "temp." + Id(name);
        string db = n.DatabaseIdentifier?.Value;
        if (ServerViews.Contains(name) || string.Equals(db, "master", StringComparison.OrdinalIgnoreCase) && !_s.InMaster)
            return (_s.InMaster ? "main." : "master.") + Id(name);
        // A three-part name that points to any database other than the current one or master
        // throws here, unlike SQL Server, which resolves it against that database on the same
        // server.
        if (db != null && !db.Equals(_s.Database, StringComparison.OrdinalIgnoreCase) && !db.Equals("master", StringComparison.OrdinalIgnoreCase))
            throw new TsqlException(40515, $"Reference to database '{db}' from '{_s.Database}' is not supported by the stand-in.");
        return Id(name);
    }

    public static string ObjectName(SchemaObjectName n) => n.BaseIdentifier.Value;

    // ---------- queries ----------

    public string Query(QueryExpression q, bool topLevel = true)
    {
        switch (q)
        {
            case QuerySpecification qs:
                {
                    var sb = new StringBuilder("SELECT ");
                    if (qs.UniqueRowFilter == UniqueRowFilter.Distinct) sb.Append("DISTINCT ");
                    sb.Append(string.Join(", ", qs.SelectElements.Select(SelectElement)));
                    if (qs.FromClause != null) sb.Append(" FROM ").Append(string.Join(", ", qs.FromClause.TableReferences.Select(TableRef)));
                    if (qs.WhereClause != null) sb.Append(" WHERE ").Append(Bool(qs.WhereClause.SearchCondition));
                    if (qs.GroupByClause != null)
                        sb.Append(" GROUP BY ").Append(string.Join(", ", qs.GroupByClause.GroupingSpecifications.Select(g =>
                            g is ExpressionGroupingSpecification eg ? Expr(eg.Expression) : throw Unsupported(g))));
                    if (qs.HavingClause != null) sb.Append(" HAVING ").Append(Bool(qs.HavingClause.SearchCondition));
                    OrderAndLimit(sb, qs.OrderByClause, qs.TopRowFilter, qs.OffsetClause);
                    return sb.ToString();
                }
            case BinaryQueryExpression bq:
                {
                    string op = bq.BinaryQueryExpressionType switch
                    {
                        BinaryQueryExpressionType.Union => bq.All ? " UNION ALL " : " UNION ",
                        BinaryQueryExpressionType.Except => " EXCEPT ",
                        _ => " INTERSECT "
                    };
                    var sb = new StringBuilder(Query(bq.FirstQueryExpression, false) + op + Query(bq.SecondQueryExpression, false));
                    OrderAndLimit(sb, bq.OrderByClause, null, bq.OffsetClause);
                    return sb.ToString();
                }
            case QueryParenthesisExpression qp:
                return topLevel ? Query(qp.QueryExpression) : "SELECT * FROM (" + Query(qp.QueryExpression) + ")";
            default: throw Unsupported(q);
        }
    }

    void OrderAndLimit(StringBuilder sb, OrderByClause order, TopRowFilter top, OffsetClause offset)
    {
        if (order != null)
            sb.Append(" ORDER BY ").Append(string.Join(", ", order.OrderByElements.Select(o =>
                Expr(o.Expression) + (o.SortOrder == SortOrder.Descending ? " DESC" : ""))));
        if (top != null)
        {
            // TOP ... PERCENT throws, and WITH TIES is never checked, so it is dropped and only a
            // plain row count applies. SQL Server supports both.
            if (top.Percent) throw Unsupported(top);
            sb.Append(" LIMIT ").Append(Expr(top.Expression));
        }
        else if (offset != null)
            sb.Append(" LIMIT ").Append(Expr(offset.FetchExpression)).Append(" OFFSET ").Append(Expr(offset.OffsetExpression));
    }

    string SelectElement(SelectElement e)
    {
        switch (e)
        {
            case SelectStarExpression st:
                return st.Qualifier == null ? "*" : Qualifier(st.Qualifier) + ".*";
            case SelectScalarExpression sc:
                if (sc.ColumnName != null) return Expr(sc.Expression) + " AS " + Id(sc.ColumnName.Value);
                if (sc.Expression is ColumnReferenceExpression) return Expr(sc.Expression);
                return Expr(sc.Expression) + " AS " + Id(NoName + _noname++);
            case SelectSetVariable sv:
                return Expr(sv.Expression) + " AS " + Id(NoName + _noname++);
            default: throw Unsupported(e);
        }
    }

    static string Qualifier(MultiPartIdentifier m) => Id(m.Identifiers[m.Identifiers.Count - 1]);

    public string TableRef(TableReference t)
    {
        switch (t)
        {
            case NamedTableReference n:
                return Table(n.SchemaObject) + (n.Alias != null ? " AS " + Id(n.Alias) : n.SchemaObject.SchemaIdentifier != null || n.SchemaObject.DatabaseIdentifier != null || n.SchemaObject.BaseIdentifier.Value.StartsWith("#") || ServerViews.Contains(n.SchemaObject.BaseIdentifier.Value) ? " AS " + Id(n.SchemaObject.BaseIdentifier) : "");
            case QualifiedJoin j:
                {
                    string type = j.QualifiedJoinType switch
                    {
                        QualifiedJoinType.Inner => " INNER JOIN ",
                        QualifiedJoinType.LeftOuter => " LEFT JOIN ",
                        QualifiedJoinType.RightOuter => " RIGHT JOIN ",
                        _ => " FULL JOIN "
                    };
                    return TableRef(j.FirstTableReference) + type + TableRef(j.SecondTableReference) + " ON " + Bool(j.SearchCondition);
                }
            case UnqualifiedJoin u when u.UnqualifiedJoinType == UnqualifiedJoinType.CrossJoin:
                return TableRef(u.FirstTableReference) + " CROSS JOIN " + TableRef(u.SecondTableReference);
            case QueryDerivedTable d:
                return "(" + Query(d.QueryExpression) + ")" + (d.Alias != null ? " AS " + Id(d.Alias) : "");
            case JoinParenthesisTableReference p:
                return "(" + TableRef(p.Join) + ")";
            case VariableTableReference v:
                return "temp." + Id(_s.TableVariable(_f, v.Variable.Name)) + (v.Alias != null ? " AS " + Id(v.Alias) : " AS " + Id(v.Variable.Name));
            default: throw Unsupported(t);
        }
    }

    // ---------- expressions ----------

    public string Expr(ScalarExpression e)
    {
        switch (e)
        {
            case ColumnReferenceExpression c:
                {
                    if (c.ColumnType == ColumnType.Wildcard) return "*";
                    if (c.MultiPartIdentifier == null) throw Unsupported(c);
                    var ids = c.MultiPartIdentifier.Identifiers;
                    if (ids.Count == 1) return Id(ids[0]);
                    // Only the last two name parts are kept, so a schema or database prefix on a
                    // column reference is dropped without being checked.
                    return Id(ids[ids.Count - 2]) + "." + Id(ids[ids.Count - 1]);
                }
            case IntegerLiteral i: return i.Value;
            case NumericLiteral n: return n.Value;
            case RealLiteral r: return r.Value;
            case MoneyLiteral m: return m.Value;
            case StringLiteral s: return "'" + s.Value.Replace("'", "''") + "'";
            case NullLiteral: return "NULL";
            case BinaryLiteral b: return "X'" + b.Value.Substring(2) + "'";
            case VariableReference v: return Param(v.Name, _s.GetVariable(_f, v.Name));
            case GlobalVariableExpression g: return Param(g.Name, _s.GlobalVariable(g.Name));
            case BinaryExpression b:
                {
                    string l = Expr(b.FirstExpression), r = Expr(b.SecondExpression);
                    switch (b.BinaryExpressionType)
                    {
                        case BinaryExpressionType.Add:
                            if (IsNumberLiteral(b.FirstExpression) && IsNumberLiteral(b.SecondExpression)) return $"({l} + {r})";
                            return $"tsql_add({l}, {r})";
                        case BinaryExpressionType.Subtract: return $"({l} - {r})";
                        case BinaryExpressionType.Multiply: return $"({l} * {r})";
                        case BinaryExpressionType.Divide: return $"({l} / {r})";
                        case BinaryExpressionType.Modulo: return $"({l} % {r})";
                        case BinaryExpressionType.BitwiseAnd: return $"({l} & {r})";
                        case BinaryExpressionType.BitwiseOr: return $"({l} | {r})";
                        case BinaryExpressionType.BitwiseXor: return $"(({l} | {r}) - ({l} & {r}))";
                    }
                    throw Unsupported(b);
                }
            case UnaryExpression u:
                return u.UnaryExpressionType switch
                {
                    UnaryExpressionType.Negative => "(-" + Expr(u.Expression) + ")",
                    UnaryExpressionType.Positive => Expr(u.Expression),
                    _ => "(~" + Expr(u.Expression) + ")"
                };
            case ParenthesisExpression p: return "(" + Expr(p.Expression) + ")";
            case FunctionCall f: return Function(f);
            case LeftFunctionCall lf: return $"tsql_left({Expr(lf.Parameters[0])}, {Expr(lf.Parameters[1])})";
            case RightFunctionCall rf: return $"tsql_right({Expr(rf.Parameters[0])}, {Expr(rf.Parameters[1])})";
            case CastCall cc: return Cast(Expr(cc.Parameter), SqlType.From(cc.DataType));
            // TRY_CAST and TRY_CONVERT use the same translation as CAST and have no separate
            // handling for a failed conversion, which in SQL Server gives NULL.
            case TryCastCall tc: return Cast(Expr(tc.Parameter), SqlType.From(tc.DataType));
            case ConvertCall cv:
                {
                    var t = SqlType.From(cv.DataType);
                    // The style argument is used only for conversions to nvarchar. For other
                    // targets, such as datetime from a string, it is ignored here, while SQL
                    // Server also applies it there.
                    if (t.Kind == SqlKind.NVarChar && cv.Style != null) return $"tsql_convert_str({Expr(cv.Parameter)}, {Expr(cv.Style)})";
                    return Cast(Expr(cv.Parameter), t);
                }
            case TryConvertCall tv: return Cast(Expr(tv.Parameter), SqlType.From(tv.DataType));
            case SearchedCaseExpression sc:
                return "CASE" + string.Concat(sc.WhenClauses.Select(w => " WHEN " + Bool(w.WhenExpression) + " THEN " + Expr(w.ThenExpression)))
                    + (sc.ElseExpression != null ? " ELSE " + Expr(sc.ElseExpression) : "") + " END";
            case SimpleCaseExpression sc:
                return "CASE " + Expr(sc.InputExpression) + " COLLATE CI" + string.Concat(sc.WhenClauses.Select(w => " WHEN " + Expr(w.WhenExpression) + " THEN " + Expr(w.ThenExpression)))
                    + (sc.ElseExpression != null ? " ELSE " + Expr(sc.ElseExpression) : "") + " END";
            case NullIfExpression ni: return $"nullif({Expr(ni.FirstExpression)}, {Expr(ni.SecondExpression)})";
            case CoalesceExpression co: return "coalesce(" + string.Join(", ", co.Expressions.Select(Expr)) + ")";
            case IIfCall ii: return $"CASE WHEN {Bool(ii.Predicate)} THEN {Expr(ii.ThenExpression)} ELSE {Expr(ii.ElseExpression)} END";
            case ScalarSubquery sq: return "(" + Query(sq.QueryExpression) + ")";
            case ParameterlessCall pc:
                return pc.ParameterlessCallType switch
                {
                    ParameterlessCallType.CurrentTimestamp => "getdate()",
                    ParameterlessCallType.SystemUser => Param("__system_user", _s.Login),
                    _ => Param("__user_name", _s.UserName)
                };
            default: throw Unsupported(e);
        }
    }

    static bool IsNumberLiteral(ScalarExpression e) => e is IntegerLiteral || e is NumericLiteral || e is RealLiteral
        || e is ParenthesisExpression p && IsNumberLiteral(p.Expression);

    public static string Cast(string x, SqlType t) => t.Kind switch
    {
        SqlKind.Int => $"CAST({x} AS INTEGER)",
        SqlKind.Bit => $"tsql_bit({x})",
        SqlKind.Guid => $"tsql_guid({x})",
        SqlKind.DateTime => $"tsql_datetime({x})",
        SqlKind.Float => $"CAST({x} AS REAL)",
        SqlKind.Decimal => $"round(CAST({x} AS REAL), {t.Scale})",
        SqlKind.VarBinary => $"CAST({x} AS BLOB)",
        _ => $"tsql_str({x}, {t.Length})"
    };

    string Function(FunctionCall f)
    {
        if (f.CallTarget != null) throw Unsupported(f);
        string name = f.FunctionName.Value.ToLowerInvariant();
        var a = f.Parameters;
        string Arg(int i) => Expr(a[i]);
        string DatePartName(int i) => a[i] is ColumnReferenceExpression c ? "'" + c.MultiPartIdentifier.Identifiers.Last().Value + "'" : Expr(a[i]);
        string Args() => string.Join(", ", a.Select(Expr));
        if (f.OverClause != null)
        {
            // Only PARTITION BY and ORDER BY carry over. A ROWS or RANGE frame in the OVER clause
            // is dropped, whereas SQL Server applies it.
            var over = f.OverClause;
            string o = " OVER (" + (over.Partitions.Count > 0 ? "PARTITION BY " + string.Join(", ", over.Partitions.Select(Expr)) + " " : "")
                + (over.OrderByClause != null ? "ORDER BY " + string.Join(", ", over.OrderByClause.OrderByElements.Select(x => Expr(x.Expression) + (x.SortOrder == SortOrder.Descending ? " DESC" : ""))) : "") + ")";
            return name + "(" + Args() + ")" + o;
        }
        switch (name)
        {
            case "count":
            case "count_big":
                return "count(" + (f.UniqueRowFilter == UniqueRowFilter.Distinct ? "DISTINCT " : "") + Args() + ")";
            case "sum": case "avg": case "min": case "max":
                return name + "(" + (f.UniqueRowFilter == UniqueRowFilter.Distinct ? "DISTINCT " : "") + Args() + ")";
            case "isnull": return $"ifnull({Arg(0)}, {Arg(1)})";
            case "concat": return "(" + string.Join(" || ", a.Select(x => $"ifnull({Expr(x)}, '')")) + ")";
            case "substring": return $"substr({Arg(0)}, {Arg(1)}, {Arg(2)})";
            case "upper": case "lower": case "ltrim": case "rtrim": case "abs": case "replace": case "round": case "coalesce":
            case "len": case "datalength": case "charindex": case "replicate": case "space": case "reverse": case "floor": case "ceiling":
            case "isnumeric": case "year": case "month": case "day": case "newid": case "getdate": case "getutcdate": case "sysdatetime":
            case "has_dbaccess": case "object_id": case "db_name": case "db_id": case "suser_sname": case "user_name": case "nullif":
                return name + "(" + Args() + ")";
            case "trim": return $"trim({Arg(0)})";
            case "sign": return $"sign({Arg(0)})";
            case "power": return $"power({Arg(0)}, {Arg(1)})";
            case "dateadd": return $"dateadd({DatePartName(0)}, {Arg(1)}, {Arg(2)})";
            case "datediff": return $"datediff({DatePartName(0)}, {Arg(1)}, {Arg(2)})";
            case "datepart": return $"datepart({DatePartName(0)}, {Arg(1)})";
            // The length and decimal arguments of STR are ignored and a length of 10 is always
            // used. SQL Server honours both and uses 10 only as the default length.
            case "str": return $"tsql_str({Arg(0)}, 10)";
            // Both calls return the session's last identity. The table argument of IDENT_CURRENT
            // is ignored, while SQL Server reports the last identity of that table from any
            // session.
            case "scope_identity": case "ident_current": return Param("__identity", _s.Identity);
            case "suser_name": case "system_user": return Param("__system_user", _s.Login);
            case "error_message": return Param("__error_message", _f.CaughtError?.Message);
            case "error_number": return Param("__error_number", _f.CaughtError == null ? null : (object)(long)_f.CaughtError.Number);
            case "error_severity": return Param("__error_severity", _f.CaughtError == null ? null : (object)(long)_f.CaughtError.Severity);
            case "error_state": return Param("__error_state", _f.CaughtError == null ? null : (object)(long)_f.CaughtError.State);
            case "error_line": return Param("__error_line", _f.CaughtError == null ? null : (object)(long)_f.CaughtError.Line);
            case "error_procedure": return Param("__error_procedure", _f.CaughtError?.Procedure);
            // Every property name gives the same fixed version string, unlike SQL Server, which
            // returns a value for each property.
            case "serverproperty": return Param("__serverproperty", "12.0.2000.8");
            default: throw new TsqlException(195, $"'{f.FunctionName.Value}' is not a recognized built-in function name.") { Line = f.StartLine };
        }
    }

    // ---------- predicates ----------

    public string Bool(BooleanExpression b)
    {
        switch (b)
        {
            case BooleanComparisonExpression c:
                {
                    string op = c.ComparisonType switch
                    {
                        BooleanComparisonType.Equals => "=",
                        BooleanComparisonType.NotEqualToBrackets or BooleanComparisonType.NotEqualToExclamation => "<>",
                        BooleanComparisonType.GreaterThan => ">",
                        BooleanComparisonType.LessThan => "<",
                        BooleanComparisonType.GreaterThanOrEqualTo or BooleanComparisonType.NotLessThan => ">=",
                        BooleanComparisonType.LessThanOrEqualTo or BooleanComparisonType.NotGreaterThan => "<=",
                        _ => throw Unsupported(c)
                    };
                    return $"({Expr(c.FirstExpression)} {op} {Expr(c.SecondExpression)} COLLATE CI)";
                }
            case BooleanBinaryExpression bb:
                return "(" + Bool(bb.FirstExpression) + (bb.BinaryExpressionType == BooleanBinaryExpressionType.And ? " AND " : " OR ") + Bool(bb.SecondExpression) + ")";
            case BooleanNotExpression n: return "(NOT " + Bool(n.Expression) + ")";
            case BooleanParenthesisExpression p: return "(" + Bool(p.Expression) + ")";
            case BooleanIsNullExpression isn: return "(" + Expr(isn.Expression) + (isn.IsNot ? " IS NOT NULL)" : " IS NULL)");
            case InPredicate ip:
                return "(" + Expr(ip.Expression) + " COLLATE CI" + (ip.NotDefined ? " NOT IN (" : " IN (")
                    + (ip.Subquery != null ? Query(ip.Subquery.QueryExpression) : string.Join(", ", ip.Values.Select(Expr))) + "))";
            case LikePredicate lp:
                return "(" + Expr(lp.FirstExpression) + (lp.NotDefined ? " NOT LIKE " : " LIKE ") + Expr(lp.SecondExpression)
                    + (lp.EscapeExpression != null ? " ESCAPE " + Expr(lp.EscapeExpression) : "") + ")";
            case ExistsPredicate ep: return "EXISTS (" + Query(ep.Subquery.QueryExpression) + ")";
            case BooleanTernaryExpression bt:
                return "(" + Expr(bt.FirstExpression) + (bt.TernaryExpressionType == BooleanTernaryExpressionType.NotBetween ? " NOT BETWEEN " : " BETWEEN ")
                    + Expr(bt.SecondExpression) + " AND " + Expr(bt.ThirdExpression) + ")";
            default: throw Unsupported(b);
        }
    }

    // ---------- DML ----------

    public string Insert(InsertSpecification spec)
    {
        if (spec.Target is not NamedTableReference && spec.Target is not VariableTableReference) throw Unsupported(spec.Target);
        if (spec.OutputClause != null || spec.OutputIntoClause != null) throw Unsupported(spec);
        string target = spec.Target is NamedTableReference nt ? Table(nt.SchemaObject) : "temp." + Id(_s.TableVariable(_f, ((VariableTableReference)spec.Target).Variable.Name));
        var cols = spec.Columns.Select(c => c.MultiPartIdentifier.Identifiers.Last().Value).ToList();
        switch (spec.InsertSource)
        {
            case ValuesInsertSource v when v.IsDefaultValues:
                return $"INSERT INTO {target} DEFAULT VALUES";
            case ValuesInsertSource v:
                {
                    var rows = v.RowValues.Select(r => r.ColumnValues.ToList()).ToList();
                    // DEFAULT in VALUES is handled only for a single row with a full column list.
                    // Anywhere else the DefaultLiteral reaches Expr and throws, though SQL Server
                    // accepts it.
                    if (rows.Count == 1 && rows[0].Any(x => x is DefaultLiteral) && cols.Count == rows[0].Count)
                    {
                        var keep = Enumerable.Range(0, cols.Count).Where(i => rows[0][i] is not DefaultLiteral).ToList();
                        cols = keep.Select(i => cols[i]).ToList();
                        rows[0] = keep.Select(i => rows[0][i]).ToList();
                        if (cols.Count == 0) return $"INSERT INTO {target} DEFAULT VALUES";
                    }
                    var types = _s.ColumnTypes(target);
                    var names = cols.Count > 0 ? cols : types.Keys.ToList();
                    return $"INSERT INTO {target}{ColumnList(cols)} VALUES " + string.Join(", ", rows.Select(r => "(" + string.Join(", ", r.Select((x, i) =>
                        Stored(Expr(x), i < names.Count && types.TryGetValue(names[i], out var ct) ? ct : null))) + ")"));
                }
            case SelectInsertSource s:
                return $"INSERT INTO {target}{ColumnList(cols)} " + Query(s.Select);
            default: throw Unsupported(spec.InsertSource);
        }
    }

    // A value written into a column of type t, in the stand-in's storage form.
    static string Stored(string x, SqlType t) =>
        t != null && t.Kind is SqlKind.Guid or SqlKind.DateTime or SqlKind.Bit ? Cast(x, t) : x;

    static string ColumnList(List<string> cols) => cols.Count == 0 ? "" : " (" + string.Join(", ", cols.Select(Id)) + ")";

    // Finds the table of an UPDATE/DELETE target in its FROM clause: (table, alias used in FROM).
    (string table, string alias) Target(TableReference target, FromClause from)
    {
        var t = (NamedTableReference)target;
        string name = t.SchemaObject.BaseIdentifier.Value;
        if (from != null)
        {
            foreach (var n in Named(from.TableReferences))
            {
                string alias = n.Alias?.Value ?? n.SchemaObject.BaseIdentifier.Value;
                if (alias.Equals(name, StringComparison.OrdinalIgnoreCase)) return (Table(n.SchemaObject), alias);
            }
        }
        return (Table(t.SchemaObject), name);
    }

    static IEnumerable<NamedTableReference> Named(IEnumerable<TableReference> refs)
    {
        foreach (var r in refs)
        {
            switch (r)
            {
                case NamedTableReference n: yield return n; break;
                case JoinTableReference j:
                    foreach (var x in Named(new[] { j.FirstTableReference, j.SecondTableReference })) yield return x;
                    break;
                case JoinParenthesisTableReference p:
                    foreach (var x in Named(new[] { p.Join })) yield return x;
                    break;
            }
        }
    }

    public string Update(UpdateSpecification spec)
    {
        if (spec.OutputClause != null || spec.OutputIntoClause != null || spec.TopRowFilter != null) throw Unsupported(spec);
        if (spec.Target is not NamedTableReference) throw Unsupported(spec.Target);
        var (table, alias) = Target(spec.Target, spec.FromClause);
        string where = spec.WhereClause != null ? Bool(spec.WhereClause.SearchCondition) : null;
        string from = spec.FromClause != null ? string.Join(", ", spec.FromClause.TableReferences.Select(TableRef)) : null;
        var sets = new List<string>();
        foreach (var sc in spec.SetClauses)
        {
            // Variable assignments in UPDATE SET throw here, as do compound operators other than
            // += and -=. SQL Server accepts both.
            if (sc is not AssignmentSetClause a || a.Column == null || a.Variable != null) throw Unsupported(sc);
            string col = Id(a.Column.MultiPartIdentifier.Identifiers.Last());
            string value = Stored(Expr(a.NewValue), _s.ColumnTypes(table).TryGetValue(a.Column.MultiPartIdentifier.Identifiers.Last().Value, out var ct) ? ct : null);
            if (a.AssignmentKind == AssignmentKind.AddEquals) value = $"tsql_add({col}, {value})";
            else if (a.AssignmentKind == AssignmentKind.SubtractEquals) value = $"({col} - {value})";
            else if (a.AssignmentKind != AssignmentKind.Equals) throw Unsupported(sc);
            if (from != null) value = $"(SELECT {value} FROM {from} WHERE {Id(alias)}.rowid = __upd.rowid" + (where != null ? $" AND {where})" : ")");
            sets.Add(col + " = " + value);
        }
        if (from == null)
            return $"UPDATE {table} SET {string.Join(", ", sets)}" + (where != null ? " WHERE " + where : "");
        return $"UPDATE {table} AS __upd SET {string.Join(", ", sets)} WHERE __upd.rowid IN (SELECT {Id(alias)}.rowid FROM {from}" + (where != null ? " WHERE " + where : "") + ")";
    }

    public string Delete(DeleteSpecification spec)
    {
        if (spec.OutputClause != null || spec.OutputIntoClause != null || spec.TopRowFilter != null) throw Unsupported(spec);
        if (spec.Target is not NamedTableReference) throw Unsupported(spec.Target);
        var (table, alias) = Target(spec.Target, spec.FromClause);
        string where = spec.WhereClause != null ? Bool(spec.WhereClause.SearchCondition) : null;
        if (spec.FromClause == null) return $"DELETE FROM {table}" + (where != null ? " WHERE " + where : "");
        string from = string.Join(", ", spec.FromClause.TableReferences.Select(TableRef));
        return $"DELETE FROM {table} WHERE rowid IN (SELECT {Id(alias)}.rowid FROM {from}" + (where != null ? " WHERE " + where : "") + ")";
    }

    // ---------- DDL ----------

    public List<string> CreateTable(string target, IList<ColumnDefinition> columns, TableDefinition def)
    {
        var parts = new List<string>();
        var extra = new List<string>();
        var pkCols = new List<string>();
        foreach (var c in def?.TableConstraints ?? (IList<ConstraintDefinition>)Array.Empty<ConstraintDefinition>())
            if (c is UniqueConstraintDefinition u && u.IsPrimaryKey) pkCols.AddRange(u.Columns.Select(x => x.Column.MultiPartIdentifier.Identifiers.Last().Value));
        var defaults = (def?.TableConstraints ?? (IList<ConstraintDefinition>)Array.Empty<ConstraintDefinition>()).OfType<DefaultConstraintDefinition>()
            .Where(d => d.Column != null).ToDictionary(d => d.Column.Value, d => d.Expression, StringComparer.OrdinalIgnoreCase);
        bool pkDone = false;
        foreach (var col in columns)
        {
            // Computed columns throw here, while SQL Server supports them.
            if (col.ComputedColumnExpression != null) throw Unsupported(col);
            var t = SqlType.From(col.DataType);
            string name = col.ColumnIdentifier.Value;
            bool colPk = col.Constraints.OfType<UniqueConstraintDefinition>().Any(u => u.IsPrimaryKey)
                || pkCols.Count == 1 && pkCols[0].Equals(name, StringComparison.OrdinalIgnoreCase);
            bool notNull = col.Constraints.OfType<NullableConstraintDefinition>().Any(n => !n.Nullable);
            var sb = new StringBuilder(Id(name));
            // The seed and increment of IDENTITY are ignored. Numbering comes from AUTOINCREMENT
            // or from the max+1 trigger below, and both start at 1 with a step of 1. Explicit
            // values are also accepted without IDENTITY_INSERT, which SQL Server rejects.
            if (col.IdentityOptions != null && colPk && t.Kind == SqlKind.Int)
            {
                sb.Append(" INTEGER PRIMARY KEY AUTOINCREMENT");
                pkDone = true;
            }
            else
            {
                sb.Append(' ').Append(t.Declaration());
                if (t.Kind is SqlKind.NVarChar or SqlKind.Guid or SqlKind.DateTime) sb.Append(" COLLATE CI");
                if (col.IdentityOptions != null)
                {
                    extra.Add($"CREATE TRIGGER {Id("__identity_" + target.Trim('[', ']') + "_" + name)} AFTER INSERT ON {target} WHEN NEW.{Id(name)} IS NULL BEGIN UPDATE {target} SET {Id(name)} = (SELECT ifnull(max({Id(name)}), 0) + 1 FROM {target}) WHERE rowid = NEW.rowid; END");
                    notNull = false;
                }
                if (notNull) sb.Append(" NOT NULL");
                if (colPk && pkCols.Count <= 1) { sb.Append(" PRIMARY KEY"); pkDone = true; }
                else if (col.Constraints.OfType<UniqueConstraintDefinition>().Any(u => !u.IsPrimaryKey)) sb.Append(" UNIQUE");
            }
            var dflt = col.DefaultConstraint?.Expression ?? (defaults.TryGetValue(name, out var d) ? d : null);
            if (dflt != null) sb.Append(" DEFAULT (").Append(Expr(dflt)).Append(')');
            parts.Add(sb.ToString());
        }
        // Only primary key and unique constraints are written out. Foreign key and check
        // constraints, at table or column level, are dropped, so they are not enforced as they
        // would be in SQL Server.
        foreach (var c in def?.TableConstraints ?? (IList<ConstraintDefinition>)Array.Empty<ConstraintDefinition>())
        {
            if (c is UniqueConstraintDefinition u)
            {
                if (u.IsPrimaryKey && pkDone) continue;
                parts.Add((u.IsPrimaryKey ? "PRIMARY KEY (" : "UNIQUE (") + string.Join(", ", u.Columns.Select(x => Id(x.Column.MultiPartIdentifier.Identifiers.Last()))) + ")");
            }
        }
        var result = new List<string> { $"CREATE TABLE {target} ({string.Join(", ", parts)})" };
        result.AddRange(extra);
        return result;
    }
}
