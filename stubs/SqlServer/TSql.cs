// Turns the T-SQL that this program and its schema use into SQLite's dialect: a lexer, statement splitting, a
// token-level translator for expressions, and the CREATE TABLE / CREATE PROCEDURE forms.
using System.Globalization;
using System.Text;
using System.Text.RegularExpressions;

enum T { Word, Str, Num, Param, Ident, Punct }

record struct Tok(T Kind, string Text, int Pos)
{
    public bool Is(string word) => (Kind == T.Word || Kind == T.Punct) && string.Equals(Text, word, StringComparison.OrdinalIgnoreCase);
}

/// <summary>One statement ready for SQLite: its text, its first word and the parameters it names (lower case).</summary>
sealed class Stmt
{
    public string Sql = "", Verb = "";
    public List<string> Params = new();
    public bool Skip;        // SET, USE, PRINT: accepted and ignored
    public bool? NoCount;    // SET NOCOUNT ON/OFF
}

/// <summary>A stored procedure's parameter: name (lower case, no @), declared type, default.</summary>
record ProcParam(string Name, string Type, object Default);

static class TSql
{
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

    public static List<Tok> Lex(string s)
    {
        var r = new List<Tok>();
        int i = 0;
        char At(int k) => k < s.Length ? s[k] : '\0';
        while (i < s.Length)
        {
            char c = s[i];
            int start = i;
            if (char.IsWhiteSpace(c)) { i++; continue; }
            if (c == '-' && At(i + 1) == '-') { while (i < s.Length && s[i] != '\n') i++; continue; }
            if (c == '\'' || ((c == 'N' || c == 'n') && At(i + 1) == '\''))
            {
                i += c == '\'' ? 1 : 2;
                var sb = new StringBuilder();
                while (true)
                {
                    if (i >= s.Length) throw new SqlError(105, "Unclosed quotation mark after the character string '" + sb + "'.");
                    if (s[i] == '\'') { if (At(i + 1) == '\'') { sb.Append('\''); i += 2; continue; } i++; break; }
                    sb.Append(s[i++]);
                }
                r.Add(new Tok(T.Str, sb.ToString(), start));
            }
            else if (c == '[' || c == '"')
            {
                // The identifier ends at the first closing bracket or quote; T-SQL's doubled ]] or
                // "" inside an identifier is not read as an escape here.
                int e = s.IndexOf(c == '[' ? ']' : '"', i + 1);
                if (e < 0) throw new SqlError(105, "Unclosed quotation mark after the identifier.");
                r.Add(new Tok(T.Ident, s[(i + 1)..e], start)); i = e + 1;
            }
            else if (char.IsDigit(c) || (c == '.' && char.IsDigit(At(i + 1))))
            {
                while (char.IsDigit(At(i)) || At(i) == '.') i++;
                r.Add(new Tok(T.Num, s[start..i], start));
            }
            else if (c == '@' || IsWordChar(c))
            {
                i++; while (IsWordChar(At(i)) || At(i) == '@') i++;
                r.Add(new Tok(c == '@' ? T.Param : T.Word, s[start..i], start));
            }
            else
            {
                string two = s.Substring(i, Math.Min(2, s.Length - i));
                int n = two is "<=" or ">=" or "<>" or "||" ? 2 : 1;
                r.Add(new Tok(T.Punct, s.Substring(i, n), start)); i += n;
            }
        }
        return r;
    }

    static bool IsWordChar(char c) => char.IsLetterOrDigit(c) || c == '_' || c == '#' || c == '$';

    /// <summary>Index of the parenthesis that closes the one at <paramref name="open"/>.</summary>
    public static int Close(List<Tok> t, int open)
    {
        for (int d = 0, i = open; i < t.Count; i++)
            if (t[i].Is("(")) d++;
            else if (t[i].Is(")") && --d == 0) return i;
        throw new SqlError(102, "Incorrect syntax: a parenthesis is not closed.");
    }

    /// <summary>Splits [a, b) at the commas (or other punctuation) that stand outside parentheses.</summary>
    public static List<(int a, int b)> SplitAt(List<Tok> t, int a, int b, string sep = ",")
    {
        var r = new List<(int, int)>();
        int d = 0, s = a;
        for (int i = a; i < b; i++)
        {
            if (t[i].Is("(")) d++;
            else if (t[i].Is(")")) d--;
            else if (d == 0 && t[i].Is(sep)) { r.Add((s, i)); s = i + 1; }
        }
        r.Add((s, b));
        return r;
    }

    /// <summary>
    /// Statements are split only at semicolons; T-SQL also takes statements written one after
    /// another without them, which here stay one statement.
    /// </summary>
    public static List<List<Tok>> Statements(List<Tok> t) =>
        SplitAt(t, 0, t.Count, ";").Where(p => p.b > p.a).Select(p => t.GetRange(p.a, p.b - p.a)).ToList();

    /// <summary>Reads a possibly schema-qualified name ([dbo].[x], dbo.x, x) and returns its last part.</summary>
    public static string Name(List<Tok> t, ref int i)
    {
        string n = t[i++].Text;
        while (i + 1 < t.Count && t[i].Is(".")) { n = t[i + 1].Text; i += 2; }
        return n;
    }

    public static bool IsProcDef(List<Tok> t) => t.Count > 2 && t[0].Is("CREATE") && (t[1].Is("PROC") || t[1].Is("PROCEDURE"));

    /// <summary>CREATE PROCEDURE name params AS body: returns the name, the parameter text and the body text.</summary>
    public static (string name, string pars, string body) ProcDef(string src, List<Tok> t)
    {
        int i = 2;
        string name = Name(t, ref i);
        int d = 0, asAt = -1;
        for (int k = i; k < t.Count && asAt < 0; k++)
        {
            if (t[k].Is("(")) d++; else if (t[k].Is(")")) d--;
            else if (d == 0 && t[k].Is("AS") && t[k - 1].Kind != T.Param) asAt = k;
        }
        if (asAt < 0) throw new SqlError(102, "Incorrect syntax near '" + name + "': AS expected.");
        return (name, src[t[i].Pos..t[asAt].Pos], src[(t[asAt].Pos + 2)..]);
    }

    public static List<ProcParam> ParseParams(string text)
    {
        var t = Lex(text);
        if (t.Count > 0 && t[0].Is("(") && Close(t, 0) == t.Count - 1) t = t.GetRange(1, t.Count - 2);
        var r = new List<ProcParam>();
        if (t.Count == 0) return r;
        foreach (var (a, b) in SplitAt(t, 0, t.Count))
        {
            int i = a + 1;
            if (i < b && t[i].Is("AS")) i++;
            var type = new StringBuilder(t[i++].Text.ToLowerInvariant());
            if (i < b && t[i].Is("(")) { int e = Close(t, i); type.Append('(').Append(string.Join(",", t.GetRange(i + 1, e - i - 1).Where(x => !x.Is(",")).Select(x => x.Text))).Append(')'); i = e + 1; }
            object def = DBNull.Value;
            if (i < b && t[i].Is("="))
            {
                bool neg = t[i + 1].Is("-");
                var v = t[i + 1 + (neg ? 1 : 0)];
                def = v.Kind == T.Str ? v.Text : v.Kind == T.Num ? Number((neg ? "-" : "") + v.Text) : DBNull.Value;
            }
            r.Add(new ProcParam(t[a].Text.TrimStart('@').ToLowerInvariant(), type.ToString(), Coerce(def, type.ToString())));
        }
        return r;
    }

    static object Number(string s) => long.TryParse(s, NumberStyles.Integer, Inv, out long l) ? l : (object)double.Parse(s, Inv);

    /// <summary>Gives a value the type of a declared parameter, as SQL Server converts an argument (and cuts a string to its size).</summary>
    public static object Coerce(object v, string type)
    {
        if (v is DBNull || v == null) return DBNull.Value;
        if (IsChar(type))
        {
            string s = v is string x ? x : v is double d ? d.ToString("R", Inv) : Convert.ToString(v, Inv);
            var m = Regex.Match(type, @"\((\d+)\)");
            return m.Success && s.Length > int.Parse(m.Groups[1].Value) ? s[..int.Parse(m.Groups[1].Value)] : s;
        }
        if (IsDate(type)) return Dates.Text(v);
        // Integer types take any value that fits a long here; SQL Server raises an overflow error
        // for a value outside the range of int, smallint or tinyint.
        if (IsInt(type) && v is string si) return long.TryParse(si.Trim(), NumberStyles.Integer, Inv, out long l) ? l : throw new SqlError(245, $"Conversion failed when converting the varchar value '{si}' to data type {type}.");
        if (IsNum(type) && v is string sd) return double.TryParse(sd.Trim(), NumberStyles.Float, Inv, out double dd) ? dd : throw new SqlError(8114, $"Error converting data type varchar to {type}.");
        return v;
    }

    public static bool IsChar(string type) => type.Contains("char") || type.Contains("text") || type == "sysname" || type == "xml";
    public static bool IsDate(string type) => type.Contains("date") || type == "time";
    public static bool IsInt(string type) => type.Contains("int") || type == "bit";
    public static bool IsNum(string type) => type.StartsWith("decimal") || type.StartsWith("numeric") || type.Contains("money") || type == "float" || type == "real";

    /// <summary>Translates one statement.</summary>
    public static Stmt Prepare(List<Tok> t)
    {
        var s = new Stmt { Verb = t[0].Kind == T.Word ? t[0].Text.ToUpperInvariant() : "" };
        switch (s.Verb)
        {
            case "SET":
                // Any other SET, assignments to variables included, is skipped, so unlike on SQL
                // Server it changes nothing.
                if (t.Count == 3 && t[1].Is("NOCOUNT")) s.NoCount = t[2].Is("ON");
                s.Skip = true;
                return s;
            case "CREATE" when t.Count > 1 && t[1].Is("TABLE"):
                s.Sql = CreateTable(t, s.Params);
                return s;
        }
        var o = new StringBuilder();
        Tr(t, 0, t.Count, o, s.Params);
        s.Sql = o.ToString();
        return s;
    }

    static readonly Dictionary<string, string> Renamed = new(StringComparer.OrdinalIgnoreCase)
    {
        ["ISNULL"] = "ifnull", ["LEFT"] = "tsql_left", ["SUBSTRING"] = "substr",
        ["GETDATE"] = "tsql_getdate",
    };

    static void Put(StringBuilder o, string s)
    {
        if (o.Length > 0 && o[^1] != '(' && o[^1] != '.' && s.Length > 0 && s[0] != ')' && s[0] != ',' && s[0] != '.') o.Append(' ');
        o.Append(s);
    }

    static string Quote(string s) => "'" + s.Replace("'", "''") + "'";

    static readonly Regex DateLike = new(@"^\d{4}[-/.]\d{1,2}[-/.]\d{1,2}([ T]\d{1,2}:\d{2}(:\d{2}(\.\d{1,7})?)?)?$");

    /// <summary>Writes the SQLite form of tokens [a, b) to <paramref name="o"/>, noting the parameters met.</summary>
    static void Tr(List<Tok> t, int a, int b, StringBuilder o, List<string> pars)
    {
        for (int i = a; i < b; i++)
        {
            var k = t[i];
            bool call = k.Kind == T.Word && i + 1 < b && t[i + 1].Is("(");
            if (call && k.Is("CONVERT"))
            {
                int e = Close(t, i + 1);
                var args = SplitAt(t, i + 2, e);
                string style = args.Count > 2 ? string.Concat(t.GetRange(args[2].a, args[2].b - args[2].a).Select(x => x.Text)) : null;
                var x = new StringBuilder();
                Tr(t, args[1].a, args[1].b, x, pars);
                string ty = t[args[0].a].Text.ToLowerInvariant();
                // A length after the target type is dropped, so nothing is cut here; SQL Server
                // cuts to that length, and to 30 characters for varchar given without one.
                Put(o, IsChar(ty) ? (style != null ? $"tsql_fmt({x}, {style})" : $"CAST({x} AS TEXT)")
                    : IsDate(ty) ? $"tsql_date({x})" : IsInt(ty) ? $"CAST({x} AS INTEGER)" : $"CAST({x} AS REAL)");
                i = e;
            }
            else if (call && Renamed.TryGetValue(k.Text, out string fn))
            {
                Put(o, fn);
                int e = Close(t, i + 1);
                Put(o, "(");
                bool first = true;
                foreach (var (x, y) in SplitAt(t, i + 2, e))
                {
                    if (y <= x) continue;
                    if (!first) Put(o, ",");
                    Tr(t, x, y, o, pars);
                    first = false;
                }
                Put(o, ")");
                i = e;
            }
            else switch (k.Kind)
            {
                case T.Param:
                    string p = k.Text.ToLowerInvariant();
                    Put(o, p);
                    if (!pars.Contains(p[1..])) pars.Add(p[1..]);
                    break;
                case T.Str:   // a date literal takes the stored form, so it compares with stored dates as SQL Server would
                    Put(o, Quote(DateLike.IsMatch(k.Text) && Dates.TryParse(k.Text, out var dd) ? dd.ToString(Dates.Format, Inv) : k.Text));
                    break;
                case T.Ident: Put(o, "\"" + k.Text + "\""); break;
                // Only + beside a string literal becomes ||; any other + is left to SQLite, which
                // adds as numbers, so two string columns or variables joined by + give a number
                // where SQL Server joins the strings.
                case T.Punct when k.Text == "+" && ((i > a && t[i - 1].Kind == T.Str) || (i + 1 < b && t[i + 1].Kind == T.Str)):
                    Put(o, "||"); break;   // T-SQL joins strings with +: done where a string literal stands beside it
                default: Put(o, k.Text); break;
            }
        }
    }

    /// <summary>
    /// CREATE TABLE with T-SQL column types. Declared types are kept (lower case, without "(max)") so results can
    /// describe their columns; text columns get COLLATE NOCASE (SQL Server's default collations ignore case).
    /// An IDENTITY column becomes INTEGER PRIMARY KEY AUTOINCREMENT, and a primary key it is not alone in becomes UNIQUE.
    /// </summary>
    static string CreateTable(List<Tok> t, List<string> pars)
    {
        int i = 2;
        string table = Name(t, ref i);
        if (!t[i].Is("(")) throw new SqlError(102, $"Incorrect syntax near '{t[i].Text}'.");
        int close = Close(t, i);
        var cols = new List<string>();
        var extra = new List<string>();
        List<string> pk = null;
        string identity = null;
        List<string> Names(int open) => t.GetRange(open + 1, Close(t, open) - open - 1)
            .Where(x => x.Kind is T.Word or T.Ident && !x.Is("ASC") && !x.Is("DESC")).Select(x => x.Text).ToList();
        foreach (var (a, b) in SplitAt(t, i + 1, close))
        {
            int j = a;
            if (t[j].Is("CONSTRAINT")) j += 2;
            if (t[j].Is("PRIMARY")) { j += 2; if (t[j].Is("CLUSTERED") || t[j].Is("NONCLUSTERED")) j++; pk = Names(j); continue; }
            if (t[j].Is("UNIQUE") || t[j].Is("FOREIGN") || t[j].Is("CHECK"))
            {
                var sub = t.GetRange(j, b - j).Where(x => !x.Is("CLUSTERED") && !x.Is("NONCLUSTERED")).ToList();
                var x = new StringBuilder();
                Tr(sub, 0, sub.Count, x, pars);
                extra.Add(x.ToString());
                continue;
            }
            string col = t[j++].Text;
            string type = t[j++].Text.ToLowerInvariant();
            if (j < b && t[j].Is("("))
            {
                int e = Close(t, j);
                string args = string.Join(",", t.GetRange(j + 1, e - j - 1).Where(x => !x.Is(",")).Select(x => x.Text));
                if (!args.Equals("max", StringComparison.OrdinalIgnoreCase)) type += "(" + args + ")";
                j = e + 1;
            }
            var def = new StringBuilder($"\"{col}\" {type}");
            // SQLite's NOCASE folds only ASCII letters, while SQL Server's case-insensitive
            // collations fold accented and other letters too.
            if (IsChar(type)) def.Append(" COLLATE NOCASE");
            while (j < b)
            {
                if (t[j].Is("IDENTITY"))
                {
                    identity = col;
                    // Seed and increment are both passed over; AUTOINCREMENT counts from 1 by 1
                    // whatever they are.
                    if (j + 1 < b && t[j + 1].Is("(")) j = Close(t, j + 1);   // the schema's seeds are all 1
                    j++;
                }
                else if (t[j].Is("NOT") && t[j + 1].Is("NULL")) { def.Append(" NOT NULL"); j += 2; }
                else if (t[j].Is("NULL") || t[j].Is("ROWGUIDCOL") || t[j].Is("SPARSE")) j++;
                else if (t[j].Is("CONSTRAINT") || t[j].Is("COLLATE")) j += 2;
                else if (t[j].Is("PRIMARY")) { pk = new List<string> { col }; j += 2; if (j < b && (t[j].Is("CLUSTERED") || t[j].Is("NONCLUSTERED"))) j++; }
                else if (t[j].Is("UNIQUE")) { def.Append(" UNIQUE"); j++; if (j < b && (t[j].Is("CLUSTERED") || t[j].Is("NONCLUSTERED"))) j++; }
                else if (t[j].Is("DEFAULT"))
                {
                    int e = ++j;
                    while (e < b && !(t[e].Is("NOT") || t[e].Is("NULL") || t[e].Is("CONSTRAINT") || t[e].Is("PRIMARY") || t[e].Is("UNIQUE") || t[e].Is("IDENTITY") || t[e].Is("CHECK") || t[e].Is("REFERENCES") || t[e].Is("COLLATE")))
                        e = t[e].Is("(") ? Close(t, e) + 1 : e + 1;
                    var x = new StringBuilder();
                    Tr(t, j, e, x, pars);
                    def.Append(" DEFAULT (").Append(x).Append(')');
                    j = e;
                }
                else
                {   // CHECK (...), REFERENCES t (c): passed on as they are
                    int e = j + 1;
                    while (e < b && !t[e].Is("CHECK") && !t[e].Is("REFERENCES") && !t[e].Is("NOT") && !t[e].Is("DEFAULT")) e = t[e].Is("(") ? Close(t, e) + 1 : e + 1;
                    var x = new StringBuilder();
                    Tr(t, j, e, x, pars);
                    def.Append(' ').Append(x);
                    j = e;
                }
            }
            cols.Add(identity == col ? $"\"{col}\" integer PRIMARY KEY AUTOINCREMENT" : def.ToString());
        }
        for (int c = 0; c < cols.Count && pk != null; c++)   // primary key columns never hold NULL
            if (pk.Any(k => cols[c].StartsWith($"\"{k}\" ", StringComparison.OrdinalIgnoreCase)) && !cols[c].Contains("NOT NULL") && !cols[c].Contains("PRIMARY KEY"))
                cols[c] += " NOT NULL";
        if (pk != null && !(identity != null && pk.Count == 1 && pk[0].Equals(identity, StringComparison.OrdinalIgnoreCase)))
            cols.Add((identity != null ? "UNIQUE (" : "PRIMARY KEY (") + string.Join(", ", pk.Select(k => $"\"{k}\"")) + ")");
        cols.AddRange(extra);
        return $"CREATE TABLE \"{table}\" (\n  " + string.Join(",\n  ", cols) + "\n)";
    }
}

/// <summary>Dates are kept in SQLite as text 'yyyy-MM-dd HH:mm:ss', so that comparing the text orders them.</summary>
static class Dates
{
    /// <summary>
    /// Fractions of a second are dropped in this format, while SQL Server's datetime keeps them to
    /// about three milliseconds.
    /// </summary>
    public const string Format = "yyyy-MM-dd HH:mm:ss";
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

    public static bool TryParse(object v, out DateTime d)
    {
        d = default;
        if (v is DateTime dt) { d = dt; return true; }
        if (v is not string s) return false;
        return DateTime.TryParse(s, Inv, DateTimeStyles.AllowWhiteSpaces, out d)
            || DateTime.TryParseExact(s.Trim(), new[] { "yyyyMMdd", "yyyyMMdd HH:mm:ss" }, Inv, DateTimeStyles.None, out d);
    }

    /// <summary>The stored text of a date value; NULL stays NULL; what is no date raises SQL Server's conversion error.</summary>
    public static object Text(object v)
    {
        if (v is null or DBNull) return DBNull.Value;
        if (TryParse(v, out var d)) return d.ToString(Format, Inv);
        throw new SqlError(241, "Conversion failed when converting date and/or time from character string.");
    }

    /// <summary>CONVERT(varchar, x, 111), the one style the code uses: a date as yyyy/MM/dd; other values are given
    /// back as text.</summary>
    public static object Style(object v, long style)
    {
        if (v is null or DBNull) return DBNull.Value;
        return style == 111 && TryParse(v, out var d) ? d.ToString("yyyy/MM/dd", Inv) : Convert.ToString(v, Inv);
    }
}
