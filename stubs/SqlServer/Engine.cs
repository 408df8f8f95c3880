// Runs requests against one SQLite connection: batches, stored procedures (kept in the table __procs of the
// database file), sp_executesql; writes their results and row counts as TDS tokens.
using System.Globalization;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

sealed class Engine : IDisposable
{
    readonly SqliteConnection db;
    readonly Dictionary<string, Dictionary<string, string>> declared = new(StringComparer.OrdinalIgnoreCase);
    bool noCount;

    public Engine(string file)
    {
        db = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = file, Pooling = false, DefaultTimeout = 20 }.ToString());
        db.Open();
        Execute("PRAGMA busy_timeout = 20000");
        Execute("PRAGMA foreign_keys = ON");
        db.CreateFunction("tsql_date", (object v) => Dates.Text(v));
        db.CreateFunction("tsql_fmt", (object v, long style) => Dates.Style(v, style));
        // GETDATE has whole seconds only here, since Dates.Format keeps no fraction; SQL Server's
        // GETDATE carries milliseconds.
        db.CreateFunction("tsql_getdate", () => DateTime.Now.ToString(Dates.Format, CultureInfo.InvariantCulture), isDeterministic: false);
        // A negative length gives an empty string here, where SQL Server's LEFT raises an invalid
        // length error.
        db.CreateFunction("tsql_left", (string s, long? n) => s == null || n == null ? null : s[..(int)Math.Clamp(n.Value, 0, s.Length)]);
        Execute("CREATE TABLE IF NOT EXISTS __procs (name TEXT PRIMARY KEY COLLATE NOCASE, params TEXT NOT NULL, body TEXT NOT NULL)");
        Execute("CREATE TABLE IF NOT EXISTS __triggers (name TEXT PRIMARY KEY COLLATE NOCASE, tbl TEXT NOT NULL COLLATE NOCASE, events TEXT NOT NULL, body TEXT NOT NULL)");
    }

    public void Dispose() => db.Dispose();

    public void Execute(string sql)
    {
        using var c = db.CreateCommand();
        c.CommandText = sql;
        c.ExecuteNonQuery();
    }

    /// <summary>A SQL batch: its statements, each ending with DONE (with its count).</summary>
    public void Batch(string sql, TdsWriter w)
    {
        // NOCOUNT goes back to off at every batch and every RPC here, while on SQL Server a SET
        // NOCOUNT run in a batch stays in force for the rest of the session.
        noCount = false;
        // The first failing statement ends the whole batch here, through Fail; SQL Server goes on
        // with the next statement after statement-level errors such as a key violation.
        try
        {
            var t = TSql.Lex(sql);
            if (TSql.IsProcDef(t)) { StoreProc(sql, t); w.DoneToken(TdsWriter.Done, 0, 0, 0); return; }
            if (IsTriggerDef(t)) { StoreTrigger(sql, t); w.DoneToken(TdsWriter.Done, 0, 0, 0); return; }
            var stmts = TSql.Statements(t);
            if (stmts.Count == 0) w.DoneToken(TdsWriter.Done, 0, 0, 0);
            for (int i = 0; i < stmts.Count; i++) Run(TSql.Prepare(stmts[i]), new(), w, TdsWriter.Done, i == stmts.Count - 1);
        }
        catch (Exception e) { Fail(e, w, TdsWriter.Done); }
    }

    /// <summary>An RPC: sp_executesql (its statements end with DONE) or a stored procedure (DONEINPROC a statement,
    /// then RETURNSTATUS 0 and DONEPROC without a count: ExecuteNonQuery then gives the sum).</summary>
    public void Rpc(string name, List<(string name, object value)> args, TdsWriter w)
    {
        noCount = false;
        int dot = name.LastIndexOf('.');
        name = name[(dot + 1)..].Trim('[', ']');
        bool isProc = !name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase);
        try
        {
            var pars = new Dictionary<string, object>();
            List<List<Tok>> stmts;
            if (!isProc)
            {
                if (args.Count == 0 || args[0].value is not string sql) throw new SqlError(8144, "sp_executesql needs a statement.");
                foreach (var a in args.Skip(2)) pars[a.name.TrimStart('@').ToLowerInvariant()] = a.value;
                stmts = TSql.Statements(TSql.Lex(sql));
            }
            else
            {
                using var c = db.CreateCommand();
                c.CommandText = "SELECT params, body FROM __procs WHERE name = @n";
                c.Parameters.AddWithValue("@n", name);
                using var r = c.ExecuteReader();
                if (!r.Read()) throw new SqlError(2812, $"Could not find stored procedure '{name}'.");
                var decl = TSql.ParseParams(r.GetString(0));
                var body = TSql.Lex(r.GetString(1));
                stmts = TSql.Statements(body);
                for (int i = 0; i < args.Count; i++)
                {
                    string n = args[i].name.TrimStart('@').ToLowerInvariant();
                    var p = n == "" ? (i < decl.Count ? decl[i] : null) : decl.Find(d => d.Name == n);
                    if (p == null) throw new SqlError(8145, $"{args[i].name} is not a parameter for procedure {name}.");
                    pars[p.Name] = TSql.Coerce(args[i].value, p.Type);
                }
                foreach (var p in decl) pars.TryAdd(p.Name, p.Default);   // missing ones take their default or NULL
            }
            for (int i = 0; i < stmts.Count; i++)
                Run(TSql.Prepare(stmts[i]), pars, w, isProc ? TdsWriter.DoneInProc : TdsWriter.Done, !isProc && i == stmts.Count - 1);
            if (!isProc && stmts.Count == 0) w.DoneToken(TdsWriter.Done, 0, 0, 0);
            // Every procedure returns status 0 here, while SQL Server sends the value its RETURN
            // gives.
            if (isProc) { w.ReturnStatus(0); w.DoneToken(TdsWriter.DoneProc, 0, 0, 0); }
        }
        catch (Exception e) { Fail(e, w, isProc ? TdsWriter.DoneProc : TdsWriter.Done, isProc ? name : ""); }
    }

    /// <summary>Runs a schema script: batches split at lines holding only GO. Returns the number of failures.</summary>
    public int Script(string text)
    {
        int failed = 0;
        Execute("BEGIN");
        foreach (var batch in Regex.Split(text, @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
        {
            var t = TSql.Lex(batch);
            if (t.Count == 0) continue;
            if (TSql.IsProcDef(t)) { Try(() => StoreProc(batch, t), batch); continue; }
            if (IsTriggerDef(t)) { Try(() => StoreTrigger(batch, t), batch); continue; }
            foreach (var st in TSql.Statements(t))
                Try(() => Run(TSql.Prepare(st), new(), new TdsWriter(), TdsWriter.Done, false), batch[st[0].Pos..]);
        }
        Execute("COMMIT");
        return failed;

        void Try(Action a, string what)
        {
            try { a(); }
            catch (Exception e) when (e is SqlError or SqliteException)
            {
                failed++;
                Console.Error.WriteLine($"schema: {Translate(e).message}\n  in: {what.Trim().Split('\n')[0]}");
            }
        }
    }

    void StoreProc(string src, List<Tok> t)
    {
        var (name, pars, body) = TSql.ProcDef(src, t);
        TSql.ParseParams(pars);   // fail now rather than at the first call
        using var c = db.CreateCommand();
        c.CommandText = "INSERT INTO __procs (name, params, body) VALUES (@n, @p, @b)";
        c.Parameters.AddWithValue("@n", name);
        c.Parameters.AddWithValue("@p", pars);
        c.Parameters.AddWithValue("@b", body);
        try { c.ExecuteNonQuery(); }
        catch (SqliteException e) when (e.SqliteErrorCode == 19) { throw new SqlError(2714, $"There is already an object named '{name}' in the database."); }
    }

    // CREATE TRIGGER name ON table AFTER|FOR INSERT, UPDATE, DELETE AS statements: kept like a procedure, and run
    // by Run after each statement of those kinds on the table that changes rows. Its statements report no counts;
    // the stand-in gives them no tables "inserted" and "deleted", and a trigger does not fire itself again.
    static bool IsTriggerDef(List<Tok> t) => t.Count > 7 && t[0].Is("CREATE") && t[1].Is("TRIGGER");

    void StoreTrigger(string src, List<Tok> t)
    {
        int i = 2;
        string name = TSql.Name(t, ref i);
        if (!t[i].Is("ON")) throw new SqlError(102, "Incorrect syntax near the trigger's name.");
        i++;
        string table = TSql.Name(t, ref i);
        if (!(t[i].Is("AFTER") || t[i].Is("FOR"))) throw new SqlError(156, "Only AFTER triggers are supported by the SQL stand-in.");
        var events = new List<string>();
        for (i++; t[i].Is("INSERT") || t[i].Is("UPDATE") || t[i].Is("DELETE") || t[i].Is(","); i++)
            if (!t[i].Is(",")) events.Add(t[i].Text.ToUpperInvariant());
        if (!t[i].Is("AS")) throw new SqlError(102, $"Incorrect syntax near '{t[i].Text}'.");
        using var c = db.CreateCommand();
        c.CommandText = "INSERT INTO __triggers (name, tbl, events, body) VALUES (@n, @t, @e, @b)";
        c.Parameters.AddWithValue("@n", name);
        c.Parameters.AddWithValue("@t", table);
        c.Parameters.AddWithValue("@e", string.Join(",", events));
        c.Parameters.AddWithValue("@b", src[(t[i].Pos + 2)..]);
        c.ExecuteNonQuery();
    }

    readonly HashSet<string> firing = new(StringComparer.OrdinalIgnoreCase);

    void Fire(string verb, string sql, int changed)
    {
        var m = Regex.Match(sql, @"^\s*(?:INSERT\s+(?:INTO\s+)?|UPDATE\s+|DELETE\s+(?:FROM\s+)?)""?(\w+)", RegexOptions.IgnoreCase);
        // Triggers fire here only when the statement changed rows; SQL Server runs an AFTER
        // trigger once per statement even when no row is affected.
        if (!m.Success || changed <= 0 || !firing.Add(m.Groups[1].Value)) return;
        var bodies = new List<string>();
        using (var c = db.CreateCommand())
        {
            c.CommandText = "SELECT body FROM __triggers WHERE tbl = @t AND ',' || events || ',' LIKE @e";
            c.Parameters.AddWithValue("@t", m.Groups[1].Value);
            c.Parameters.AddWithValue("@e", "%," + verb + ",%");
            using var r = c.ExecuteReader();
            while (r.Read()) bodies.Add(r.GetString(0));
        }
        bool wasNoCount = noCount;
        try
        {
            foreach (var body in bodies)
                foreach (var st in TSql.Statements(TSql.Lex(body)))
                    Run(TSql.Prepare(st), new(), new TdsWriter(), TdsWriter.DoneInProc, false);
        }
        finally { firing.Remove(m.Groups[1].Value); noCount = wasNoCount; }
    }

    /// <summary>One statement: its result set if it has one, then a DONE/DONEINPROC with its count.</summary>
    void Run(Stmt s, Dictionary<string, object> pars, TdsWriter w, byte done, bool last)
    {
        int more = last ? 0 : 1;
        if (s.NoCount != null) noCount = s.NoCount.Value;
        if (s.Skip) { if (done == TdsWriter.Done) w.DoneToken(done, more, 0, 0); return; }
        if (s.Verb is "CREATE" or "DROP" or "ALTER") declared.Clear();
        using var c = db.CreateCommand();
        c.CommandText = s.Sql;
        foreach (var p in s.Params)
            c.Parameters.AddWithValue("@" + p, pars.TryGetValue(p, out var v) ? v : throw new SqlError(137, $"Must declare the scalar variable \"@{p}\"."));
        using var r = c.ExecuteReader();
        if (r.FieldCount == 0)
        {
            while (r.Read()) { }
            r.Close();
            int cmd = s.Verb switch { "INSERT" => 0xC3, "DELETE" => 0xC4, "UPDATE" => 0xC5, _ => 0 };
            bool count = cmd != 0 && !noCount;
            w.DoneToken(done, more | (count ? 0x10 : 0), cmd, count ? r.RecordsAffected : 0);
            if (cmd != 0) Fire(s.Verb, s.Sql, r.RecordsAffected);
            return;
        }
        var schema = r.GetSchemaTable();
        var cols = new List<(string, string, bool)>();
        for (int i = 0; i < r.FieldCount; i++)
        {
            var row = schema.Rows[i];
            string table = row["BaseTableName"] as string, column = row["BaseColumnName"] as string, name = r.GetName(i);
            // SQL Server gives an expression without an alias no name
            if (column == null && !Regex.IsMatch(name, @"^[\p{L}_][\p{L}\p{N}_#$@]*$")) name = "";
            cols.Add((name, table != null && column != null ? Declared(table, column) : null, row["AllowDBNull"] is not false));
        }
        var rows = new List<object[]>();
        while (r.Read()) { var a = new object[r.FieldCount]; r.GetValues(a); rows.Add(a); }
        new ResultSet(cols, rows).Write(w);
        w.DoneToken(done, more | (noCount ? 0 : 0x10), 0xC1, rows.Count);
    }

    /// <summary>The declared type of a table's column, as CREATE TABLE wrote it.</summary>
    string Declared(string table, string column)
    {
        if (!declared.TryGetValue(table, out var cols))
        {
            declared[table] = cols = new(StringComparer.OrdinalIgnoreCase);
            using var c = db.CreateCommand();
            c.CommandText = "SELECT name, type FROM pragma_table_info(@t)";
            c.Parameters.AddWithValue("@t", table);
            using var r = c.ExecuteReader();
            while (r.Read()) cols[r.GetString(0)] = r.GetString(1);
        }
        return cols.TryGetValue(column, out var type) && type != "" ? type : null;
    }

    static void Fail(Exception e, TdsWriter w, byte done, string proc = "")
    {
        if (e is not SqlError and not SqliteException) Console.Error.WriteLine(e);
        var (number, message) = Translate(e);
        w.Error(number, message, proc);
        w.DoneToken(done, 0x02, 0, 0);
    }

    /// <summary>SQLite's messages in SQL Server's words and numbers, for the errors the program may meet.</summary>
    static (int number, string message) Translate(Exception e)
    {
        if (e is SqlError s) return (s.Number, s.Message);
        if (e is not SqliteException q) return (50000, e.Message);
        string m = q.Message.Replace("SQLite Error " + q.SqliteErrorCode + ": ", "").Trim('\'', '.', ' ');
        Match x;
        // Every UNIQUE failure, of a primary key or not, is reported as a violation of a
        // constraint named PK_ and the table; SQL Server names the constraint actually broken and
        // says UNIQUE KEY for a unique constraint.
        if ((x = Regex.Match(m, @"UNIQUE constraint failed: (\w+)\.")).Success)
            return (2627, $"Violation of PRIMARY KEY constraint 'PK_{x.Groups[1].Value}'. Cannot insert duplicate key in object 'dbo.{x.Groups[1].Value}'.");
        if ((x = Regex.Match(m, @"NOT NULL constraint failed: (\w+)\.(\w+)")).Success)
            return (515, $"Cannot insert the value NULL into column '{x.Groups[2].Value}', table 'QBID.dbo.{x.Groups[1].Value}'; column does not allow nulls.");
        if ((x = Regex.Match(m, @"no such table: (\S+)")).Success) return (208, $"Invalid object name '{x.Groups[1].Value}'.");
        if ((x = Regex.Match(m, @"no such column: (\S+)")).Success) return (207, $"Invalid column name '{x.Groups[1].Value}'.");
        if ((x = Regex.Match(m, @"near ""(.*)"": syntax error")).Success) return (102, $"Incorrect syntax near '{x.Groups[1].Value}'.");
        if (m.Contains("FOREIGN KEY constraint failed")) return (547, "The statement conflicted with a FOREIGN KEY constraint.");
        if ((x = Regex.Match(m, @"table (\S+) already exists")).Success) return (2714, $"There is already an object named '{x.Groups[1].Value.Trim('"')}' in the database.");
        return (50000, m);
    }
}
