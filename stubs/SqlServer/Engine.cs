// Stands in for SQL Server's query engine: runs the program's T-SQL on SQLite, one file per
// catalog. Statements go to SQLite as written; only what SQLite can't run is rewritten (Translate).
using System.Globalization;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;
using SQLitePCL;

namespace SqlServerStandIn;

/// <summary>A result column in SQL Server terms: nvarchar, varbinary, bit, tinyint, smallint,
/// int, bigint, decimal, float or datetime.</summary>
class Column
{
    public string Name, Type;
    public bool Max;                 // nvarchar(max) / varbinary(max)
    public byte Precision, Scale;    // decimal
}

/// <summary>What one statement gave: rows, a count, or a change of catalog.</summary>
class Result
{
    public List<Column> Columns;     // null when the statement gives no rows
    public List<object[]> Rows;      // values as SQLite holds them: long, double, string, byte[], null
    public long Count = -1;          // rows read or changed; -1 for none
    public string Database;          // set by USE
}

class SqlError : Exception
{
    public int Number;
    public byte Class;
    public SqlError(int number, string message, byte cls = 16) : base(message) { Number = number; Class = cls; }
}

/// <summary>The data folder: one NAME.db per catalog (master.db is made when needed), and the
/// passwords set with sp_password in "logins" (a login with none set is let in).</summary>
static class Catalogs
{
    public static string Folder;

    public static string FileOf(string name)
    {
        if (name.Equals("master", StringComparison.OrdinalIgnoreCase)) return Path.Combine(Folder, "master.db");
        return Directory.GetFiles(Folder, "*.db").FirstOrDefault(f =>
            Path.GetFileNameWithoutExtension(f).Equals(name, StringComparison.OrdinalIgnoreCase));
    }

    public static IEnumerable<string> Names() =>
        Directory.GetFiles(Folder, "*.db").Select(Path.GetFileNameWithoutExtension).Append("master").Distinct(StringComparer.OrdinalIgnoreCase);

    static string LoginsFile => Path.Combine(Folder, "logins");

    public static string Password(string user) =>
        !File.Exists(LoginsFile) ? null : File.ReadAllLines(LoginsFile).Select(l => l.Split('\t'))
            .Where(p => p[0].Equals(user, StringComparison.OrdinalIgnoreCase)).Select(p => p[1]).FirstOrDefault();

    public static void SetPassword(string user, string password)
    {
        var lines = File.Exists(LoginsFile) ? File.ReadAllLines(LoginsFile).ToList() : new List<string>();
        lines.RemoveAll(l => l.Split('\t')[0].Equals(user, StringComparison.OrdinalIgnoreCase));
        lines.Add(user + "\t" + password);
        File.WriteAllLines(LoginsFile, lines);
    }
}

/// <summary>One client connection's side of the database: its catalog and SQLite connection.</summary>
class Engine : IDisposable
{
    static readonly object Lock = new();          // one statement at a time, across connections
    static readonly List<Engine> Open = new();
    const RegexOptions I = RegexOptions.IgnoreCase;

    public string Database { get; private set; }
    readonly string user;
    SqliteConnection db;
    bool noCount, fmtOnly;

    public Engine(string database, string user)
    {
        this.user = user;
        lock (Lock)
        {
            if (!Use(database))
                throw new SqlError(4060, $"Cannot open database \"{database}\" requested by the login. The login failed.", 11);
            Open.Add(this);
        }
    }

    public void Dispose()
    {
        lock (Lock) { Open.Remove(this); db?.Dispose(); db = null; }
    }

    bool Use(string name)
    {
        string file = Catalogs.FileOf(name);
        if (file == null) return false;
        var c = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = file, Pooling = false }.ToString());
        c.Open();
        db?.Dispose();
        db = c;
        Database = name.Equals("master", StringComparison.OrdinalIgnoreCase) ? "master" : Path.GetFileNameWithoutExtension(file);
        Sqlite("PRAGMA foreign_keys = ON", null, _ => { });
        return true;
    }

    /// <summary>Runs a batch; args are sp_executesql's parameters (names with '@'). Each
    /// statement's result goes to emit; the first error stops the batch as a SqlError.</summary>
    public void Run(string batch, IDictionary<string, object> args, Action<Result> emit)
    {
        var lits = new List<string>();
        lock (Lock)
            foreach (var statement in Split(batch, lits))
                Execute(statement, lits, args, emit);
    }

    /// <summary>Splits at ';' and, as T-SQL needs no ';', before a line that starts a statement.
    /// Comments go; string literals are masked as \u0001n\u0002 (lits[n]) so no rewrite touches them.</summary>
    static List<string> Split(string text, List<string> lits)
    {
        var list = new List<string>();
        var cur = new StringBuilder();
        var starts = new Regex(@"\G(CREATE|DROP|ALTER|INSERT|UPDATE|DELETE|EXEC|EXECUTE|USE|IF)\b", I);
        var setOption = new Regex(@"\G(?<!\w)SET\s+\w+\s+(ON|OFF)\b", I);   // SqlClient appends "SET FMTONLY OFF;" to a statement
        int depth = 0;
        bool lineStart = true;
        void Flush() { if (cur.ToString().Trim() != "") list.Add(cur.ToString()); cur.Clear(); }
        for (int i = 0; i < text.Length; i++)
        {
            char c = text[i];
            if (c == '\'')
            {
                int j = i + 1;
                while (j < text.Length && (text[j] != '\'' || (j + 1 < text.Length && text[j + 1] == '\''))) j += text[j] == '\'' ? 2 : 1;
                lits.Add(text.Substring(i, Math.Min(j, text.Length - 1) - i + 1));
                cur.Append('\u0001').Append(lits.Count - 1).Append('\u0002');
                i = j;
                lineStart = false;
                continue;
            }
            if (c == '-' && i + 1 < text.Length && text[i + 1] == '-') { while (i + 1 < text.Length && text[i + 1] != '\n') i++; continue; }
            if (c == '/' && i + 1 < text.Length && text[i + 1] == '*')
            {
                int end = text.IndexOf("*/", i + 2, StringComparison.Ordinal);
                i = end < 0 ? text.Length : end + 1;
                cur.Append(' ');
                continue;
            }
            if (c == '[' || c == '"')
            {
                int end = text.IndexOf(c == '[' ? ']' : '"', i + 1);
                if (end < 0) end = text.Length - 1;
                cur.Append(text, i, end - i + 1);
                i = end;
                lineStart = false;
                continue;
            }
            if (c == '(') depth++;
            if (c == ')') depth--;
            if (c == ';' && depth == 0) { Flush(); continue; }
            if (depth == 0 && (lineStart && starts.IsMatch(text, i) && !Regex.IsMatch(cur.ToString(), @"^\s*IF\b.*\)\s*$", I | RegexOptions.Singleline)
                               || setOption.IsMatch(text, i)))
                Flush();
            if (c == '\n') lineStart = true;
            else if (!char.IsWhiteSpace(c)) lineStart = false;
            cur.Append(c);
        }
        Flush();
        return list;
    }

    static string Unmask(string code, List<string> lits) =>
        Regex.Replace(code, "\u0001(\\d+)\u0002", m => lits[int.Parse(m.Groups[1].Value)]);

    /// <summary>The rewrites for what SQLite can't run as SQL Server does.</summary>
    static string Translate(string code)
    {
        code = code.Trim();
        string Names() => "(" + string.Join(" UNION ALL ", Catalogs.Names().Select(n => $"SELECT '{n}' AS name")) + ")";
        // catalog views: databases from the data folder, objects from sqlite_master
        code = Regex.Replace(code, @"\b(master\s*\.\s*(dbo\s*)?\.\s*)?(sys\s*\.\s*databases|sysdatabases)\b", _ => Names(), I);
        code = Regex.Replace(code, @"\b(dbo\s*\.\s*)?(sysobjects|sys\s*\.\s*(objects|tables|views))\b", m =>
            "(SELECT name, CASE type WHEN 'table' THEN 'U' ELSE 'V' END AS xtype, CASE type WHEN 'table' THEN 'U' ELSE 'V' END AS type FROM sqlite_master WHERE type IN ("
            + (m.Value.EndsWith("tables", StringComparison.OrdinalIgnoreCase) ? "'table'" : m.Value.EndsWith("views", StringComparison.OrdinalIgnoreCase) ? "'view'" : "'table','view'") + "))", I);
        code = Regex.Replace(code, @"\[dbo\]\s*\.\s*|\bdbo\s*\.\s*", "", I);                   // schema prefix
        code = Regex.Replace(code, "\\bN(?=\u0001)", "");                                       // N'unicode'
        code = Regex.Replace(code, @"\bGETDATE\s*\(\s*\)", "strftime('%Y%m%d %H:%M:%S','now','localtime')", I);
        code = Regex.Replace(code, @"\bISNULL\s*\(", "IFNULL(", I);
        code = Regex.Replace(code, @"\bLEN\s*\(", "LENGTH(", I);
        code = Regex.Replace(code, @"\bSCOPE_IDENTITY\s*\(\s*\)|@@IDENTITY\b", "last_insert_rowid()", I);
        code = Regex.Replace(code, @"\(\s*max\s*\)", "(2147483647)", I);
        var top = Regex.Match(code, @"\bSELECT\s+(DISTINCT\s+)?TOP\s*\(?\s*(\d+)\s*\)?(\s+PERCENT)?", I);
        if (top.Success)
            code = code.Remove(top.Index, top.Length).Insert(top.Index, "SELECT " + top.Groups[1].Value)
                 + (top.Groups[3].Success ? "" : " LIMIT " + top.Groups[2].Value);
        if (Regex.IsMatch(code, @"^(CREATE|ALTER)\s+TABLE\b", I))
        {
            code = Regex.Replace(code, @"\b(NON)?CLUSTERED\b", "", I);
            code = Regex.Replace(code, @"\bWITH\s*\((?:[^()]|\([^()]*\))*\)", "", I);           // index options
            code = Regex.Replace(code, @"\b(TEXTIMAGE_)?ON\s+\[?PRIMARY\]?", "", I);
            // strings compare as SQL Server's default collation does: without case
            code = Regex.Replace(code, @"\bCOLLATE\s+\w+", "COLLATE NOCASE", I);
            code = Regex.Replace(code, @"\b(n?(var)?char|n?text)\b(?>(\s*\(\s*\d+\s*\))?)(?!\s*COLLATE)", "$0 COLLATE NOCASE", I);
            // datetimes stay text ('yyyyMMdd HH:mm:ss'): TEXT affinity keeps '20261215' from becoming a number
            code = Regex.Replace(code, @"(?<![\w\[])(smalldatetime|datetime2?|date)\b(?!\s+text)", "$1 text", I);
        }
        return code;
    }

    void Execute(string code, List<string> lits, IDictionary<string, object> args, Action<Result> emit)
    {
        code = code.Trim();
        var m = Regex.Match(code, @"^IF\s+(NOT\s+)?EXISTS\s*\(", I);
        if (m.Success)
        {
            int depth = 1, i = m.Length;
            for (; i < code.Length && depth > 0; i++) depth += code[i] == '(' ? 1 : code[i] == ')' ? -1 : 0;
            bool any = false;
            Sqlite(Unmask(Translate(code[m.Length..(i - 1)]), lits), args, r => any |= r.Rows?.Count > 0);
            if (any != m.Groups[1].Success) Execute(code[i..], lits, args, emit);
            return;
        }
        code = Translate(code);
        if (code == "") return;
        if ((m = Regex.Match(code, @"^CREATE\s+DATABASE\s+([^\s;]+)", I)).Success)
        {
            string name = Name(m.Groups[1].Value);
            if (Catalogs.FileOf(name) != null)
                throw new SqlError(1801, $"Database '{name}' already exists. Choose a different database name.");
            File.Create(Path.Combine(Catalogs.Folder, name + ".db")).Dispose();
            emit(new Result());
        }
        else if ((m = Regex.Match(code, @"^DROP\s+DATABASE\s+([^\s;]+)", I)).Success)
        {
            string name = Name(m.Groups[1].Value), file = Catalogs.FileOf(name);
            if (file == null || name.Equals("master", StringComparison.OrdinalIgnoreCase))
                throw new SqlError(3701, $"Cannot drop the database '{name}', because it does not exist or you do not have permission.");
            if (Open.Any(e => e.Database.Equals(name, StringComparison.OrdinalIgnoreCase)))
                throw new SqlError(3702, $"Cannot drop database \"{name}\" because it is currently in use.");
            File.Delete(file);
            File.Delete(file + "-journal");
            emit(new Result());
        }
        else if ((m = Regex.Match(code, @"^USE\s+([^\s;]+)", I)).Success)
        {
            string name = Name(m.Groups[1].Value);
            if (!Use(name))
                throw new SqlError(911, $"Database '{name}' does not exist. Make sure that the name is entered correctly.");
            emit(new Result { Database = Database });
        }
        else if ((m = Regex.Match(code, @"^SET\s+(\w+)\s+(\S+)", I)).Success)
        {
            // session options (ANSI_NULLS, TEXTSIZE, ...) mean nothing to SQLite; NOCOUNT drops the
            // counts, FMTONLY (SqlClient's CommandBehavior.SchemaOnly) gives columns without running
            bool on = m.Groups[2].Value.Equals("ON", StringComparison.OrdinalIgnoreCase);
            if (m.Groups[1].Value.Equals("NOCOUNT", StringComparison.OrdinalIgnoreCase)) noCount = on;
            if (m.Groups[1].Value.Equals("FMTONLY", StringComparison.OrdinalIgnoreCase)) fmtOnly = on;
        }
        else if ((m = Regex.Match(code, @"^EXEC(UTE)?\s+([\w\[\]]+)\s*(.*)$", I | RegexOptions.Singleline)).Success)
        {
            var values = new List<(string, object)>();
            foreach (string a in m.Groups[3].Value.Split(',', StringSplitOptions.TrimEntries | StringSplitOptions.RemoveEmptyEntries))
            {
                var named = Regex.Match(a, @"^(@\w+)\s*=\s*(.*)$", RegexOptions.Singleline);
                string v = Unmask(named.Success ? named.Groups[2].Value : a, lits);
                object value = v.StartsWith('@') ? (args != null && args.TryGetValue(v, out var p) ? p : throw new SqlError(137, $"Must declare the scalar variable \"{v}\"."))
                             : v.StartsWith('\'') ? v[1..^1].Replace("''", "'")
                             : v.Equals("NULL", StringComparison.OrdinalIgnoreCase) ? null : v;
                values.Add((named.Success ? named.Groups[1].Value : null, value));
            }
            Procedure(m.Groups[2].Value, values, emit);
        }
        else
            Sqlite(Unmask(code, lits), args, emit);
    }

    static string Name(string s) => s.Trim('[', ']', '"', '\'');

    /// <summary>The stored procedures the program calls by name (EXEC or an RPC).</summary>
    public void Procedure(string name, List<(string Name, object Value)> values, Action<Result> emit)
    {
        object Arg(int pos, string param) =>
            values.FirstOrDefault(v => param.Equals(v.Name, StringComparison.OrdinalIgnoreCase)).Value
            ?? (pos < values.Count && values[pos].Name == null ? values[pos].Value : null);
        switch (Name(name).ToLowerInvariant())
        {
            case "sp_password":   // @old, @new, @loginame: the password a later login must give
                lock (Lock)
                {
                    string login = Arg(2, "@loginame") as string ?? user, old = Catalogs.Password(login);
                    if (old != null && old != (Arg(0, "@old") as string ?? ""))
                        throw new SqlError(15151, $"Cannot alter the login '{login}', because it does not exist or you do not have permission.");
                    Catalogs.SetPassword(login, Arg(1, "@new") as string ?? "");
                }
                emit(new Result());
                break;
            default:
                throw new SqlError(2812, $"Could not find stored procedure '{Name(name)}'.");
        }
    }

    /// <summary>Runs SQL on SQLite statement by statement, binding @names from args.</summary>
    void Sqlite(string sql, IDictionary<string, object> args, Action<Result> emit)
    {
        var handle = db.Handle;
        for (string rest = sql.Trim(); rest != ""; )
        {
            if (raw.sqlite3_prepare_v2(handle, rest, out sqlite3_stmt stmt, out string tail) != raw.SQLITE_OK)
                throw Error(handle);
            rest = tail.Trim();
            using (stmt)
            {
                if (stmt.IsInvalid) continue;
                for (int k = 1; k <= raw.sqlite3_bind_parameter_count(stmt); k++)
                {
                    string name = raw.sqlite3_bind_parameter_name(stmt, k).utf8_to_string();
                    if (name == null || args == null || !args.TryGetValue(name, out object v))
                        throw new SqlError(137, $"Must declare the scalar variable \"{name}\".");
                    _ = v switch
                    {
                        null => raw.sqlite3_bind_null(stmt, k),
                        long l => raw.sqlite3_bind_int64(stmt, k, l),
                        double d => raw.sqlite3_bind_double(stmt, k, d),
                        byte[] b => raw.sqlite3_bind_blob(stmt, k, b),
                        _ => raw.sqlite3_bind_text(stmt, k, v.ToString()),
                    };
                }
                int n = raw.sqlite3_column_count(stmt), rc = raw.SQLITE_DONE;
                if (fmtOnly && n == 0) continue;
                var rows = new List<object[]>();
                while (!fmtOnly && (rc = raw.sqlite3_step(stmt)) == raw.SQLITE_ROW)
                {
                    var row = new object[n];
                    for (int i = 0; i < n; i++)
                        row[i] = raw.sqlite3_column_type(stmt, i) switch
                        {
                            raw.SQLITE_INTEGER => raw.sqlite3_column_int64(stmt, i),
                            raw.SQLITE_FLOAT => raw.sqlite3_column_double(stmt, i),
                            raw.SQLITE_TEXT => raw.sqlite3_column_text(stmt, i).utf8_to_string(),
                            raw.SQLITE_BLOB => raw.sqlite3_column_blob(stmt, i).ToArray(),
                            _ => null,
                        };
                    rows.Add(row);
                }
                if (rc != raw.SQLITE_DONE) throw Error(handle);
                var r = new Result();
                if (n > 0)
                {
                    r.Columns = Enumerable.Range(0, n).Select(i => Describe(raw.sqlite3_column_name(stmt, i).utf8_to_string(),
                        raw.sqlite3_column_decltype(stmt, i).utf8_to_string(), rows.Select(row => row[i]))).ToList();
                    r.Rows = rows;
                    r.Count = rows.Count;
                }
                else if (Regex.IsMatch(raw.sqlite3_sql(stmt).utf8_to_string(), @"^\s*(INSERT|UPDATE|DELETE)\b", I))
                    r.Count = raw.sqlite3_changes(handle);
                if (noCount) r.Count = -1;
                emit(r);
            }
        }
    }

    static SqlError Error(sqlite3 handle)
    {
        string msg = raw.sqlite3_errmsg(handle).utf8_to_string();
        int number = msg.StartsWith("no such table") || msg.StartsWith("no such view") ? 208
                   : msg.StartsWith("no such column") ? 207
                   : msg.StartsWith("UNIQUE constraint") ? 2627
                   : msg.StartsWith("NOT NULL constraint") ? 515
                   : msg.StartsWith("FOREIGN KEY constraint") ? 547
                   : msg.Contains("already exists") ? 2714
                   : msg.Contains("syntax error") ? 102
                   : 50000;
        return new SqlError(number, msg);
    }

    /// <summary>The column's SQL Server type from its declared type, or for a computed column
    /// (no declared type) from its values.</summary>
    static Column Describe(string name, string declared, IEnumerable<object> values)
    {
        var c = new Column { Name = name };
        string t = declared?.ToLowerInvariant() ?? "";
        var size = Regex.Match(t, @"\(\s*(\d+)\s*(?:,\s*(\d+)\s*)?\)");
        long a = size.Success ? long.Parse(size.Groups[1].Value) : 0, b = size.Groups[2].Success ? long.Parse(size.Groups[2].Value) : 0;
        if (t.Contains("date") || t.Contains("time")) c.Type = "datetime";
        else if (t.Contains("char") || t.Contains("text") || t.Contains("clob")) { c.Type = "nvarchar"; c.Max = a > 4000 || (a == 0 && t.Contains("text")); }
        else if (t.Contains("bit")) c.Type = "bit";
        else if (t.Contains("tinyint")) c.Type = "tinyint";
        else if (t.Contains("smallint")) c.Type = "smallint";
        else if (t.Contains("bigint")) c.Type = "bigint";
        else if (t.Contains("int")) c.Type = "int";
        else if (t.Contains("decimal") || t.Contains("numeric")) { c.Type = "decimal"; c.Precision = (byte)(a == 0 ? 18 : a); c.Scale = (byte)b; }
        else if (t.Contains("smallmoney")) { c.Type = "decimal"; c.Precision = 10; c.Scale = 4; }
        else if (t.Contains("money")) { c.Type = "decimal"; c.Precision = 19; c.Scale = 4; }
        else if (t.Contains("float") || t.Contains("real") || t.Contains("double")) c.Type = "float";
        else if (t.Contains("binary") || t.Contains("image") || t.Contains("blob")) { c.Type = "varbinary"; c.Max = a == 0 || a > 8000; }
        else
        {
            var list = values.Where(v => v != null).ToList();
            if (list.Count > 0 && list.All(v => v is string s && Regex.IsMatch(s, @"^\d{8} \d\d:\d\d:\d\d$"))) c.Type = "datetime";   // GETDATE(), MAX(a datetime)
            else if (list.Count == 0 || list.Any(v => v is string)) { c.Type = "nvarchar"; c.Max = list.Any(v => v is string s && s.Length > 4000); }
            else if (list.Any(v => v is byte[])) { c.Type = "varbinary"; c.Max = true; }
            else if (list.Any(v => v is double)) c.Type = "float";
            else c.Type = list.All(v => v is long n && n >= int.MinValue && n <= int.MaxValue) ? "int" : "bigint";
        }
        return c;
    }

    // Conversions of stored values to the column's type, failing as SQL Server does.

    public static long ToLong(object v) => v switch
    {
        long n => n,
        double d => (long)d,
        string s when long.TryParse(s.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, out long n) => n,
        string s when double.TryParse(s.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out double d) => (long)d,
        _ => throw new SqlError(245, $"Conversion failed when converting the value '{Text(v)}' to data type int."),
    };

    public static decimal ToDecimal(object v) => v switch
    {
        long n => n,
        double d => (decimal)d,
        string s when decimal.TryParse(s.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out decimal d) => d,
        _ => throw new SqlError(8114, $"Error converting data type nvarchar to numeric ('{Text(v)}')."),
    };

    public static double ToDouble(object v) => v switch
    {
        long n => n,
        double d => d,
        string s when double.TryParse(s.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out double d) => d,
        _ => throw new SqlError(8114, $"Error converting data type nvarchar to float ('{Text(v)}')."),
    };

    static readonly string[] DateForms = { "yyyyMMdd HH:mm:ss", "yyyyMMdd", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd",
        "yyyyMMdd HH:mm", "yyyy-MM-dd HH:mm", "yyyyMMdd HH:mm:ss.FFF", "yyyy-MM-dd HH:mm:ss.FFF", "yyyy-MM-ddTHH:mm:ss.FFF" };

    public static DateTime ToDate(object v) =>
        Text(v).Trim() == "" ? new DateTime(1900, 1, 1)   // as SQL Server reads ''
        : DateTime.TryParseExact(Text(v).Trim(), DateForms, CultureInfo.InvariantCulture, DateTimeStyles.None, out var d) ? d
        : throw new SqlError(241, $"Conversion failed when converting date and/or time from character string ('{Text(v)}').");

    /// <summary>A DateTime as the program writes it to SQL.</summary>
    public static string DateText(DateTime d) => d.ToString("yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture);

    public static string Text(object v) => v switch
    {
        null => null,
        string s => s,
        double d => d.ToString("R", CultureInfo.InvariantCulture),
        byte[] b => Encoding.UTF8.GetString(b),
        _ => Convert.ToString(v, CultureInfo.InvariantCulture),
    };
}
