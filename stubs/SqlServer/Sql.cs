// SQL Server stand-in: runs the T-SQL that the suite sends against SQLite files (one per database).
// The batch is split into statements, the server-level statements (USE, CREATE/DROP DATABASE,
// BACKUP DATABASE, sp_attach_db, sp_renamedb, security procedures, SET) are done here, and the rest
// is rewritten into SQLite's dialect and run by Microsoft.Data.Sqlite.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

namespace SqlServer
{
    class SqlError : Exception
    {
        public int Number;
        public SqlError(string message, int number = 50000) : base(message) { Number = number; }
    }

    /// <summary>A result column: Kind i=int, b=bit, f=float, m=decimal, d=datetime, g=guid, x=binary, s=string.</summary>
    class Col { public string Name, Table, Base; public char Kind; public int Size; public bool Key, Identity; }

    class Result { public Col[] Columns; public List<object[]> Rows; public long Count = -1; }

    class Sql : IDisposable
    {
        public static string DataDir;
        const RegexOptions I = RegexOptions.IgnoreCase;
        const string Id = @"(?:\[[^\]]+\]|[A-Za-z_#@][\w@#$]*)";
        const string Now = "strftime('%Y-%m-%d %H:%M:%f','now','localtime')";
        static readonly string[] TextFns = { "ltrim", "rtrim", "str", "right", "left", "substr", "substring", "replace", "upper", "lower", "char", "nchar", "newid", "stuff", "space", "replicate" };
        static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

        public string Database;
        SqliteConnection m_conn;
        SqliteTransaction m_tx;
        readonly HashSet<string> m_attached = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
        List<string> m_lits;
        bool m_browse;

        // ---- databases as files ----

        static string FileOf(string db)
        {
            foreach (string f in Directory.GetFiles(DataDir, "*.db"))
                if (Path.GetFileNameWithoutExtension(f).Equals(db, StringComparison.OrdinalIgnoreCase)) return f;
            return null;
        }

        static string Unquote(string name) => name.Trim().Trim('[', ']', '"');

        static string HostPath(string path) => path.Replace('\\', '/');

        public void Use(string db)
        {
            db = Unquote(db);
            string file = FileOf(db);
            if (file == null && db.Equals("master", StringComparison.OrdinalIgnoreCase))
                File.WriteAllBytes(file = Path.Combine(DataDir, "master.db"), new byte[0]);
            if (file == null) throw new SqlError("Cannot open database \"" + db + "\" requested by the login. The login failed.", 4060);
            if (m_tx != null) throw new SqlError("USE is not allowed inside a transaction in this stand-in.");
            m_conn?.Dispose();
            m_attached.Clear();
            m_conn = new SqliteConnection("Data Source=" + file + ";Pooling=False");
            m_conn.Open();
            Register(m_conn);
            Run("PRAGMA journal_mode=WAL");
            Database = Path.GetFileNameWithoutExtension(file);
        }

        string Attach(string db)
        {
            db = Unquote(db);
            if (db.Equals(Database, StringComparison.OrdinalIgnoreCase)) return "";
            if (!m_attached.Contains(db))
            {
                string file = FileOf(db) ?? throw new SqlError("Database '" + db + "' does not exist.", 911);
                Run("ATTACH DATABASE '" + file.Replace("'", "''") + "' AS [" + db + "]");
                m_attached.Add(db);
            }
            return "[" + db + "].";
        }

        void Run(string sql)
        {
            using var cmd = m_conn.CreateCommand();
            cmd.CommandText = sql;
            cmd.Transaction = m_tx;
            cmd.ExecuteNonQuery();
        }

        public void Begin() { m_tx ??= m_conn.BeginTransaction(deferred: true); } // like SQL Server, no lock until the transaction writes
        public void Commit() { m_tx?.Commit(); m_tx = null; }
        public void Rollback() { m_tx?.Rollback(); m_tx = null; }
        public void Dispose() { m_tx?.Dispose(); m_conn?.Dispose(); }

        static void Register(SqliteConnection c)
        {
            c.CreateFunction("objname", (string s) => s == null ? null : Unquote(s.Split('.').Last()));
            c.CreateFunction("len", (string s) => s?.TrimEnd().Length);
            c.CreateFunction("left", (string s, long n) => s?.Substring(0, (int)Math.Min(n, s.Length)));
            c.CreateFunction("right", (string s, long n) => s?.Substring(s.Length - (int)Math.Min(n, s.Length)));
            c.CreateFunction("charindex", (string f, string s) => s == null || f == null ? (long?)null : s.IndexOf(f, StringComparison.OrdinalIgnoreCase) + 1);
            c.CreateFunction("stuff", (string s, long start, long n, string r) => s == null || start < 1 || start > s.Length ? null : s.Remove((int)start - 1, (int)Math.Min(n, s.Length - start + 1)).Insert((int)start - 1, r ?? ""));
            c.CreateFunction("str", (object v) => v == null ? null : Math.Round(Convert.ToDouble(v, Inv)).ToString("0", Inv).PadLeft(10));
            c.CreateFunction("str", (object v, long len) => v == null ? null : Math.Round(Convert.ToDouble(v, Inv)).ToString("0", Inv).PadLeft((int)len));
            c.CreateFunction("str", (object v, long len, long dec) => v == null ? null : Convert.ToDouble(v, Inv).ToString("F" + dec, Inv).PadLeft((int)len));
            c.CreateFunction("newid", () => Guid.NewGuid().ToString().ToUpperInvariant(), false);
            c.CreateFunction("datepart", (string part, string d) => d == null ? (long?)null : DatePart(part, DateTime.Parse(d.Replace('/', '-'), Inv)));
            c.CreateFunction("dateadd", (string part, long n, string d) => d == null ? null : DateAdd(part, n, DateTime.Parse(d.Replace('/', '-'), Inv)).ToString("yyyy-MM-dd HH:mm:ss.fff", Inv));
            c.CreateFunction("collen", (string type) => ColLength(type));
            c.CreateFunction("typeinfo", (string type, string what) => TypeInfo(type, what));
        }

        static long DatePart(string part, DateTime d) => part.ToLowerInvariant() switch
        {
            "year" or "yy" or "yyyy" => d.Year, "month" or "mm" or "m" => d.Month, "day" or "dd" or "d" => d.Day,
            "hour" or "hh" => d.Hour, "minute" or "mi" or "n" => d.Minute, "second" or "ss" or "s" => d.Second,
            "weekday" or "dw" => (int)d.DayOfWeek + 1, "dayofyear" or "dy" => d.DayOfYear, _ => throw new SqlError("unknown date part " + part)
        };

        static DateTime DateAdd(string part, long n, DateTime d) => part.ToLowerInvariant() switch
        {
            "year" or "yy" or "yyyy" => d.AddYears((int)n), "month" or "mm" or "m" => d.AddMonths((int)n), "day" or "dd" or "d" => d.AddDays(n),
            "hour" or "hh" => d.AddHours(n), "minute" or "mi" or "n" => d.AddMinutes(n), "second" or "ss" or "s" => d.AddSeconds(n),
            _ => throw new SqlError("unknown date part " + part)
        };

        static long ColLength(string type)
        {
            var m = Regex.Match(type ?? "", @"(\w+)\s*(?:\(\s*(-?\d+)\s*\))?", I);
            string t = m.Groups[1].Value.ToLowerInvariant();
            long n = m.Groups[2].Value == "" ? 1 : long.Parse(m.Groups[2].Value);
            return t.StartsWith("n") && t.Contains("char") ? (n < 0 ? -1 : 2 * n) : t.Contains("char") || t.Contains("binary") ? n
                 : t switch { "tinyint" or "bit" => 1, "smallint" => 2, "int" or "integer" or "real" or "smallmoney" or "smalldatetime" => 4, "uniqueidentifier" => 16, "text" or "ntext" or "image" => 16, _ => 8 };
        }

        /// <summary>Name, length, precision or scale of a declared column type, as INFORMATION_SCHEMA.COLUMNS gives them.</summary>
        static object TypeInfo(string type, string what)
        {
            var m = Regex.Match(type ?? "", @"^(\w+?)(?:_(\d+)_(\d+))?\s*(?:\(\s*(-?\d+)\s*\))?(\s|$)", I);
            string t = m.Groups[1].Value.ToLowerInvariant();
            bool text = t.Contains("char") || t.Contains("binary");
            long? p = t switch { "int" or "integer" => 10, "bigint" => 19, "smallint" => 5, "tinyint" => 3, "float" => 53, "real" => 24, "money" => 19, "smallmoney" => 10, "decimal" or "numeric" => m.Groups[2].Success ? long.Parse(m.Groups[2].Value) : 18, _ => null };
            return what switch
            {
                "name" => t == "integer" ? "int" : t,
                "length" => t == "text" || t == "image" ? 2147483647L : t == "ntext" ? 1073741823L : !text ? null : m.Groups[4].Value == "" ? 1L : long.Parse(m.Groups[4].Value),
                "precision" => p,
                "scale" => p == null ? null : t.EndsWith("money") ? 4L : m.Groups[3].Success ? long.Parse(m.Groups[3].Value) : t == "float" || t == "real" ? null : 0L,
                _ => null
            };
        }

        // ---- splitting a batch into statements ----

        /// <summary>Tokens: string literals (N prefix dropped), [names], words, single characters, one space for whitespace.</summary>
        static List<string> Tokens(string s)
        {
            var t = new List<string>();
            for (int i = 0; i < s.Length;)
            {
                char c = s[i];
                int j = i + 1;
                if (char.IsWhiteSpace(c)) { while (j < s.Length && char.IsWhiteSpace(s[j])) j++; t.Add(" "); i = j; continue; }
                if (c == '-' && j < s.Length && s[j] == '-') { while (j < s.Length && s[j] != '\n') j++; i = j; t.Add(" "); continue; }
                if (c == '/' && j < s.Length && s[j] == '*') { j = s.IndexOf("*/", j + 1); i = j < 0 ? s.Length : j + 2; t.Add(" "); continue; }
                if ((c == 'N' || c == 'n') && j < s.Length && s[j] == '\'') { i++; continue; }
                if (c == '\'') { while (j < s.Length && !(s[j] == '\'' && (j + 1 >= s.Length || s[j + 1] != '\''))) j += s[j] == '\'' ? 2 : 1; j++; }
                else if (c == '[') { j = s.IndexOf(']', i) + 1; if (j == 0) j = s.Length; }
                else if (c == '"') { j = s.IndexOf('"', j) + 1; if (j == 0) j = s.Length; }
                else if (char.IsLetterOrDigit(c) || c == '_' || c == '@' || c == '#') { while (j < s.Length && (char.IsLetterOrDigit(s[j]) || s[j] == '_' || s[j] == '@' || s[j] == '#' || s[j] == '$')) j++; }
                t.Add(s.Substring(i, Math.Min(j, s.Length) - i));
                i = Math.Min(j, s.Length);
            }
            return t;
        }

        static bool IsWord(string t) => t.Length > 0 && (char.IsLetter(t[0]) || t[0] == '_');

        static List<List<string>> Split(List<string> toks)
        {
            var list = new List<List<string>>();
            var cur = new List<string>();
            int depth = 0, cases = 0;
            void Flush() { if (cur.Any(x => x != " ")) list.Add(cur); cur = new List<string>(); cases = 0; }
            string Next(int k) { for (k++; k < toks.Count; k++) if (toks[k] != " ") return toks[k].ToUpperInvariant(); return ""; }
            for (int k = 0; k < toks.Count; k++)
            {
                string t = toks[k], u = t.ToUpperInvariant();
                if (t == "(") depth++;
                if (t == ")") depth--;
                if (depth == 0 && t == ";") { Flush(); continue; }
                if (depth == 0 && IsWord(t))
                {
                    var words = cur.Where(x => x != " ").ToList();
                    string first = words.Count > 0 ? words[0].ToUpperInvariant() : "", prev = words.Count > 0 ? words[^1].ToUpperInvariant() : "", next = Next(k);
                    if (u == "CASE") cases++;
                    if (u == "GO") { Flush(); continue; }
                    if ((u == "BEGIN" && next != "TRAN" && next != "TRANSACTION") || (u == "END" && cases == 0)) { Flush(); cur.Add(t); Flush(); continue; }
                    if (u == "END") cases--;
                    bool split = words.Count > 0 && u switch
                    {
                        "SELECT" => !(new[] { "UNION", "ALL", "EXCEPT", "INTERSECT", "AS", "(" }.Contains(prev)) && first != "WITH"
                                    && !(first == "INSERT" && !words.Any(x => x.Equals("VALUES", StringComparison.OrdinalIgnoreCase))),
                        "INSERT" or "USE" or "DECLARE" or "PRINT" or "TRUNCATE" or "BACKUP" or "EXEC" or "EXECUTE" or "IF" or "WHILE" or "BEGIN" => true,
                        "COMMIT" or "ROLLBACK" => first != "ALTER",
                        "ELSE" => cases == 0,
                        "UPDATE" or "DELETE" => prev != "ON" && first != "GRANT",
                        "SET" => first != "UPDATE" && first != "ALTER" && prev != "DELETE" && prev != "UPDATE",
                        "CREATE" or "ALTER" or "DROP" => new[] { "TABLE", "DATABASE", "VIEW", "PROCEDURE", "PROC", "FUNCTION", "INDEX", "UNIQUE", "CLUSTERED", "NONCLUSTERED", "TRIGGER", "DEFAULT", "LOGIN", "USER", "SCHEMA" }.Contains(next),
                        _ => false
                    };
                    if (split) Flush();
                }
                cur.Add(t);
            }
            Flush();
            return list;
        }

        // ---- running a batch ----

        public void Execute(string text, Dictionary<string, object> pars, Action<Result> output)
        {
            m_lits = new List<string>();
            var stmts = Split(Tokens(text));
            bool lastIf = false;
            for (int k = 0; k < stmts.Count; k++)
            {
                string head = stmts[k].First(x => x != " ").ToUpperInvariant();
                string body = Protect(stmts[k]);
                if (head == "IF" || head == "ELSE" || head == "WHILE")
                {
                    bool run = head == "ELSE" ? !lastIf : (lastIf = Scalar("SELECT CASE WHEN " + Rewrite(body.Trim().Substring(head.Length)) + " THEN 1 ELSE 0 END", pars));
                    if (run && head == "WHILE") throw new SqlError("WHILE loops are not supported by the SQL Server stand-in.");
                    if (run || k + 1 >= stmts.Count) continue;
                    k++;
                    if (stmts[k].First(x => x != " ").ToUpperInvariant() == "BEGIN")
                        for (int level = 1; level > 0 && ++k < stmts.Count;)
                        {
                            string h = stmts[k].First(x => x != " ").ToUpperInvariant();
                            level += h == "BEGIN" && stmts[k].Count(x => x != " ") == 1 ? 1 : h == "END" ? -1 : 0;
                        }
                    continue;
                }
                if ((head == "BEGIN" || head == "END") && stmts[k].Count(x => x != " ") == 1) continue;
                output(Statement(body.Trim(), pars));
            }
        }

        /// <summary>Joins tokens, replacing string literals by \u0001n\u0001 (their index in m_lits).</summary>
        string Protect(List<string> toks)
        {
            var sb = new StringBuilder();
            foreach (string t in toks)
            {
                if (t.StartsWith('\'')) { sb.Append('\u0001').Append(m_lits.Count).Append('\u0001'); m_lits.Add(t); }
                else sb.Append(t);
            }
            return sb.ToString();
        }

        string Restore(string s) => Regex.Replace(s, "\u0001(\\d+)\u0001", m => m_lits[int.Parse(m.Groups[1].Value)]);

        /// <summary>The value of a literal placeholder, quoted name or bare word.</summary>
        string Value(string s)
        {
            s = Restore(s.Trim());
            return s.StartsWith('\'') ? s.Substring(1, s.Length - 2).Replace("''", "'") : Unquote(s);
        }

        bool Scalar(string sql, Dictionary<string, object> pars)
        {
            var r = Query(sql, pars, false);
            return r.Rows.Count > 0 && Convert.ToInt64(r.Rows[0][0]) != 0;
        }

        Result Done(long count = -1) => new Result { Count = count };

        Result Statement(string s, Dictionary<string, object> pars)
        {
            Match m;
            if ((m = Regex.Match(s, @"^USE\s+(" + Id + @")$", I)).Success) { Use(Value(m.Groups[1].Value)); return Done(); }
            if ((m = Regex.Match(s, @"^SET\s+NO_BROWSETABLE\s+(ON|OFF)", I)).Success) m_browse = m.Groups[1].Value.Equals("ON", StringComparison.OrdinalIgnoreCase);
            if (Regex.IsMatch(s, @"^(SET\s+(?!@)|PRINT\b|ALTER\s+DATABASE\b|DBCC\b|CHECKPOINT\b|GRANT\b|DENY\b|REVOKE\b)", I)) return Done();
            if (Regex.IsMatch(s, @"^BEGIN\s+TRAN", I)) { Begin(); return Done(); }
            if (Regex.IsMatch(s, @"^COMMIT\b", I)) { Commit(); return Done(); }
            if (Regex.IsMatch(s, @"^ROLLBACK\b", I)) { Rollback(); return Done(); }
            if ((m = Regex.Match(s, @"^CREATE\s+DATABASE\s+(" + Id + ")", I)).Success)
            {
                string db = Value(m.Groups[1].Value);
                if (FileOf(db) != null) throw new SqlError("Database '" + db + "' already exists. Choose a different database name.", 1801);
                File.WriteAllBytes(Path.Combine(DataDir, db + ".db"), new byte[0]);
                return Done();
            }
            if ((m = Regex.Match(s, @"^DROP\s+DATABASE\s+(" + Id + ")$", I)).Success)
            {
                string db = Value(m.Groups[1].Value), file = FileOf(db);
                if (file == null) throw new SqlError("Cannot drop the database '" + db + "', because it does not exist or you do not have permission.", 3701);
                if (db.Equals(Database, StringComparison.OrdinalIgnoreCase)) throw new SqlError("Cannot drop database \"" + db + "\" because it is currently in use.", 3702);
                if (m_attached.Remove(db)) Run("DETACH DATABASE [" + db + "]");
                foreach (string f in new[] { file, file + "-wal", file + "-shm" }) File.Delete(f);
                return Done();
            }
            if ((m = Regex.Match(s, @"^BACKUP\s+DATABASE\s+(" + Id + @")\s+TO\s+DISK\s*=\s*(\u0001\d+\u0001)", I)).Success)
            {
                string prefix = Attach(Value(m.Groups[1].Value)), target = HostPath(Value(m.Groups[2].Value));
                File.Delete(target);
                Run("VACUUM " + (prefix == "" ? "main" : prefix.TrimEnd('.')) + " INTO '" + target.Replace("'", "''") + "'");
                return Done();
            }
            if ((m = Regex.Match(s, @"^(?:EXEC(?:UTE)?\s+)?((?:\w+\.)*sp_\w+)\s*(.*)$", I | RegexOptions.Singleline)).Success) return Procedure(m.Groups[1].Value.Split('.').Last(), m.Groups[2].Value);
            if (Regex.IsMatch(s, @"^ALTER\s+TABLE\b", I)) return AlterTable(s, pars);
            if (Regex.IsMatch(s, @"^CREATE\s+(PROC|PROCEDURE|FUNCTION|TRIGGER)\b", I)) throw new SqlError("CREATE PROCEDURE/FUNCTION/TRIGGER is not supported by the SQL Server stand-in.");
            return Query(Rewrite(s), pars, Regex.IsMatch(s, @"^(INSERT|UPDATE|DELETE)\b", I));
        }

        Result Procedure(string name, string argText)
        {
            var args = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            int n = 0;
            foreach (string a in SplitTop(argText).Where(x => x.Trim() != ""))
            {
                var m = Regex.Match(a.Trim(), @"^@(\w+)\s*=\s*(.*)$", RegexOptions.Singleline);
                args[m.Success ? m.Groups[1].Value : "#" + n++] = Value(m.Success ? m.Groups[2].Value : a);
            }
            string Arg(string key, int pos) => args.TryGetValue(key, out var v) || args.TryGetValue("#" + pos, out v) ? v : null;
            switch (name.ToLowerInvariant())
            {
                case "sp_addlogin": case "sp_droplogin": case "sp_addsrvrolemember": case "sp_dropsrvrolemember": case "sp_grantdbaccess": case "sp_revokedbaccess":
                case "sp_addrolemember": case "sp_droprolemember": case "sp_adduser": case "sp_dropuser": case "sp_defaultdb": case "sp_password":
                case "sp_change_users_login": case "sp_configure": case "sp_changedbowner":
                    return Done();
                case "sp_attach_db":
                    {
                        string db = Arg("dbname", 0), src = HostPath(Arg("filename1", 1) ?? "");
                        if (FileOf(db) != null) throw new SqlError("Database '" + db + "' already exists. Choose a different database name.", 1801);
                        if (!File.Exists(src)) throw new SqlError("Unable to open the physical file \"" + src + "\".", 5120);
                        File.Copy(src, Path.Combine(DataDir, db + ".db"));
                        return Done();
                    }
                case "sp_renamedb":
                    {
                        string from = Arg("dbname", 0), to = Arg("newname", 1), file = FileOf(from);
                        if (file == null) throw new SqlError("The database '" + from + "' does not exist.", 15010);
                        if (FileOf(to) != null) throw new SqlError("The database '" + to + "' already exists.", 1801);
                        if (from.Equals(Database, StringComparison.OrdinalIgnoreCase)) throw new SqlError("The database could not be exclusively locked to perform the operation.", 5030);
                        if (m_attached.Remove(from)) Run("DETACH DATABASE [" + from + "]");
                        File.Move(file, Path.Combine(DataDir, to + ".db"));
                        return Done();
                    }
                case "sp_rename":
                    {
                        string[] from = Arg("objname", 0).Split('.').Select(Unquote).ToArray();
                        string to = Unquote(Arg("newname", 1)), kind = Arg("objtype", 2) ?? "";
                        if (kind.Equals("COLUMN", StringComparison.OrdinalIgnoreCase)) Run("ALTER TABLE [" + from[^2] + "] RENAME COLUMN [" + from[^1] + "] TO [" + to + "]");
                        else Run("ALTER TABLE [" + from[^1] + "] RENAME TO [" + to + "]");
                        return Done();
                    }
                default: throw new SqlError("Could not find stored procedure '" + name + "'.", 2812);
            }
        }

        Result AlterTable(string s, Dictionary<string, object> pars)
        {
            var m = Regex.Match(s, @"^ALTER\s+TABLE\s+((?:" + Id + @"\s*\.\s*)*" + Id + @")\s+(?:WITH\s+(?:NO)?CHECK\s+)?(\w+)\s*(.*)$", I | RegexOptions.Singleline);
            if (!m.Success) throw new SqlError("Incorrect syntax near 'ALTER TABLE'.", 102);
            string table = m.Groups[1].Value, verb = m.Groups[2].Value.ToUpperInvariant(), rest = m.Groups[3].Value;
            if (verb == "DROP" && Regex.IsMatch(rest, @"^COLUMN\b", I)) return Query(Rewrite(s), pars, false);
            if (verb != "ADD") return Done();
            foreach (string item in SplitTop(rest))
            {
                var key = Regex.Match(item, @"^\s*(?:CONSTRAINT\s+(" + Id + @")\s+)?(?:PRIMARY\s+KEY|UNIQUE)\s*(?:(?:NON)?CLUSTERED\s*)?\(([^()]*)\)", I);
                if (key.Success) Run("CREATE UNIQUE INDEX [" + (key.Groups[1].Success ? Unquote(key.Groups[1].Value) : "PK_" + Unquote(table.Split('.').Last())) + "] ON " + Rewrite(table) + " (" + key.Groups[2].Value + ")");
                var def = Regex.Match(item, @"^\s*(?:CONSTRAINT\s+" + Id + @"\s+)?DEFAULT\s+(.+?)\s+FOR\s+(" + Id + @")\s*$", I | RegexOptions.Singleline);
                if (def.Success) SetDefault(Unquote(table.Split('.').Last()), Unquote(def.Groups[2].Value), Rewrite(def.Groups[1].Value));
                if (Regex.IsMatch(item.Trim(), @"^(CONSTRAINT|PRIMARY|FOREIGN|UNIQUE|CHECK|DEFAULT)\b", I)) continue;
                string col = item;
                if (!Regex.IsMatch(col, @"\bDEFAULT\b", I)) col = Regex.Replace(col, @"\bNOT\s+NULL\b", "", I);
                Query(Rewrite("ALTER TABLE " + table + " ADD COLUMN " + Columns(col)), pars, false);
            }
            return Done();
        }

        /// <summary>ALTER TABLE ... ADD DEFAULT x FOR c: SQLite cannot alter a column, so the stored CREATE TABLE text is changed.</summary>
        void SetDefault(string table, string column, string value)
        {
            using var cmd = m_conn.CreateCommand();
            cmd.Transaction = m_tx;
            cmd.CommandText = "SELECT sql FROM sqlite_master WHERE type = 'table' AND name = @t COLLATE NOCASE";
            cmd.Parameters.AddWithValue("@t", table);
            string sql = cmd.ExecuteScalar() as string ?? throw new SqlError("Cannot find the object \"" + table + "\".", 4902);
            int open = sql.IndexOf('(');
            var cols = SplitTop(sql.Substring(open + 1, sql.LastIndexOf(')') - open - 1));
            int k = cols.FindIndex(c => Regex.IsMatch(c, @"^\s*(\[" + Regex.Escape(column) + @"\]|""" + Regex.Escape(column) + @"""|" + Regex.Escape(column) + @"\b)", I));
            if (k < 0) throw new SqlError("Invalid column name '" + column + "'.", 207);
            cols[k] = Regex.Replace(cols[k], @"\s+DEFAULT\s+(\([^()]*(\([^()]*\))*[^()]*\)|\S+)", "", I) + " DEFAULT (" + value + ")";
            cmd.CommandText = "SELECT schema_version FROM pragma_schema_version";
            long version = (long)cmd.ExecuteScalar();
            cmd.CommandText = "PRAGMA writable_schema = ON; UPDATE sqlite_master SET sql = @sql WHERE type = 'table' AND name = @t COLLATE NOCASE; PRAGMA schema_version = " + (version + 1) + "; PRAGMA writable_schema = OFF;";
            cmd.Parameters.AddWithValue("@sql", sql.Substring(0, open + 1) + string.Join(",", cols) + ")");
            cmd.ExecuteNonQuery();
        }

        /// <summary>Splits at commas outside parentheses.</summary>
        static List<string> SplitTop(string s)
        {
            var parts = new List<string>();
            int depth = 0, start = 0;
            for (int k = 0; k < s.Length; k++)
            {
                if (s[k] == '(') depth++;
                else if (s[k] == ')') depth--;
                else if (s[k] == ',' && depth == 0) { parts.Add(s.Substring(start, k - start)); start = k + 1; }
            }
            parts.Add(s.Substring(start));
            return parts;
        }

        // ---- rewriting T-SQL into SQLite ----

        /// <summary>Column definitions: SQL Server types kept as declared types (decimal(p,s) as decimal_p_s), text compared without case.</summary>
        static string Columns(string s)
        {
            s = Regex.Replace(s, @"\bCOLLATE\s+\w+", "", I);
            s = Regex.Replace(s, @"\[(\w+)\]", m => Regex.IsMatch(m.Groups[1].Value, @"^(n?(var)?char|n?text|int|bigint|smallint|tinyint|bit|float|real|decimal|numeric|money|smallmoney|datetime2?|smalldatetime|date|time|uniqueidentifier|varbinary|binary|image|timestamp|sysname|xml)$", I) ? m.Groups[1].Value : m.Value);
            s = Regex.Replace(s, @"\b(decimal|numeric)\s*\(\s*(\d+)\s*(?:,\s*(\d+)\s*)?\)", m => m.Groups[1].Value + "_" + m.Groups[2].Value + "_" + (m.Groups[3].Value == "" ? "0" : m.Groups[3].Value), I);
            s = Regex.Replace(s, @"\(\s*max\s*\)", "(-1)", I);
            s = Regex.Replace(s, @"\b(n?(?:var)?char|n?text|uniqueidentifier|sysname)\b(\s*\(\s*-?\d+\s*\))?", "$0 COLLATE NOCASE", I);
            s = Regex.Replace(s, @"\b(ROWGUIDCOL|NOT\s+FOR\s+REPLICATION|(NON)?CLUSTERED|TEXTIMAGE_ON\s+\[?PRIMARY\]?|ON\s+\[?PRIMARY\]?|WITH\s+FILLFACTOR\s*=\s*\d+)", "", I);
            s = Regex.Replace(s, @"\bWITH\s*\([^()]*\)", "", I);
            s = Regex.Replace(s, @",\s*\)", ")");
            s = Regex.Replace(s, @"\b\w+(\s*\(\s*\d+\s*(,\s*\d+\s*)?\))?\s+IDENTITY\b(\s*\(\s*-?\d+\s*,\s*-?\d+\s*\))?", m => Regex.IsMatch(m.Value, "^(decimal|numeric)", I) ? "INTEGER /*numeric*/ PRIMARY KEY AUTOINCREMENT" : "INTEGER PRIMARY KEY AUTOINCREMENT", I);
            if (Regex.IsMatch(s, "AUTOINCREMENT", I))
            {
                s = Regex.Replace(s, @",?\s*(CONSTRAINT\s+" + Id + @"\s+)?PRIMARY\s+KEY\s*\([^()]*\)", "", I);
                s = Regex.Replace(s, @"(CONSTRAINT\s+" + Id + @"\s+)?\bPRIMARY\s+KEY\b(?!\s+AUTOINCREMENT)", "", I);
            }
            return s;
        }

        /// <summary>Replaces each call of fn(...) by what make returns for its arguments.</summary>
        static string Calls(string s, string fn, Func<List<string>, string> make)
        {
            var re = new Regex(@"\b" + fn + @"\s*\(", I);
            for (int start = 0; ;)
            {
                var m = re.Match(s, start);
                if (!m.Success) return s;
                int depth = 1, k = m.Index + m.Length;
                for (; k < s.Length && depth > 0; k++) depth += s[k] == '(' ? 1 : s[k] == ')' ? -1 : 0;
                var args = SplitTop(s.Substring(m.Index + m.Length, k - 1 - m.Index - m.Length)).Select(a => Calls(a, fn, make)).ToList();
                string repl = make(args);
                s = s.Substring(0, m.Index) + repl + s.Substring(k);
                start = m.Index + repl.Length;
            }
        }

        static string CastType(string t)
        {
            t = Unquote(Regex.Replace(t, @"\(.*\)", "").Trim()).ToLowerInvariant();
            return t.Contains("char") || t.Contains("text") || t == "sysname" || t == "uniqueidentifier" ? "TEXT"
                 : t.Contains("int") || t == "bit" ? "INTEGER" : t.Contains("date") || t == "time" ? null : "REAL";
        }

        static string Cast(string expr, string type) { string t = CastType(type); return t == null ? "(" + expr + ")" : "CAST(" + expr + " AS " + t + ")"; }

        string SysView(Match m)
        {
            string prefix = m.Groups["db"].Success && !Unquote(m.Groups["db"].Value).Equals("master", StringComparison.OrdinalIgnoreCase) ? Attach(m.Groups["db"].Value) : "";
            string schema = prefix == "" ? "main" : prefix.Trim('.', '[', ']');
            string catalog = prefix == "" ? Database : schema;
            string objects = $"FROM {prefix}sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite%'";
            string kind = "CASE type WHEN 'table' THEN 'U' ELSE 'V' END";
            switch (Regex.Replace(m.Groups["v"].Value.ToLowerInvariant(), @"[\[\]]", ""))
            {
                case "sysdatabases": case "sys.databases":
                    var names = new[] { "master" }.Concat(Directory.GetFiles(DataDir, "*.db").Select(Path.GetFileNameWithoutExtension).Where(x => x != "master"));
                    return "(" + string.Join(" UNION ALL ", names.Select((x, k) => $"SELECT '{x.Replace("'", "''")}' AS name, {k + 1} AS dbid, {k + 1} AS database_id, '{Path.Combine(DataDir, x + ".db").Replace("'", "''")}' AS filename")) + ")";
                case "sys.tables":
                    return $"(SELECT name, name AS object_id, 1 AS schema_id, 'U' AS type, 'USER_TABLE' AS type_desc {objects} AND type = 'table')";
                case "information_schema.tables":
                    return $"(SELECT '{catalog}' AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME, CASE type WHEN 'table' THEN 'BASE TABLE' ELSE 'VIEW' END AS TABLE_TYPE {objects})";
                case "information_schema.columns":
                    return $"(SELECT '{catalog}' AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, m.name AS TABLE_NAME, p.name AS COLUMN_NAME, p.cid + 1 AS ORDINAL_POSITION, p.dflt_value AS COLUMN_DEFAULT, " +
                           "CASE WHEN p.\"notnull\" THEN 'NO' ELSE 'YES' END AS IS_NULLABLE, typeinfo(p.type, 'name') AS DATA_TYPE, typeinfo(p.type, 'length') AS CHARACTER_MAXIMUM_LENGTH, " +
                           $"typeinfo(p.type, 'precision') AS NUMERIC_PRECISION, typeinfo(p.type, 'scale') AS NUMERIC_SCALE FROM {prefix}sqlite_master m, pragma_table_info(m.name, '{schema}') p WHERE m.type = 'table' AND m.name NOT LIKE 'sqlite%')";
                case "information_schema.table_constraints":
                    return $"(SELECT '{catalog}' AS CONSTRAINT_CATALOG, 'dbo' AS CONSTRAINT_SCHEMA, CONSTRAINT_NAME, '{catalog}' AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, TABLE_NAME, CONSTRAINT_TYPE FROM " +
                           $"(SELECT 'FK_' || m.name || '_' || f.\"table\" AS CONSTRAINT_NAME, m.name AS TABLE_NAME, 'FOREIGN KEY' AS CONSTRAINT_TYPE FROM {prefix}sqlite_master m, pragma_foreign_key_list(m.name, '{schema}') f WHERE m.type = 'table' AND f.seq = 0 " +
                           $"UNION ALL SELECT x.name, m.name, CASE WHEN x.origin = 'pk' OR x.name LIKE 'PK%' THEN 'PRIMARY KEY' ELSE 'UNIQUE' END FROM {prefix}sqlite_master m, pragma_index_list(m.name, '{schema}') x WHERE m.type = 'table' AND x.\"unique\"))";
                default: // sysobjects, sys.objects, sys.all_objects, sys.views
                    string only = m.Groups["v"].Value.ToLowerInvariant().EndsWith("views") ? " AND type = 'view'" : "";
                    return $"(SELECT name, name AS id, name AS object_id, {kind} AS xtype, {kind} AS type, 1 AS uid, 1 AS schema_id {objects}{only})";
            }
        }

        /// <summary>Rewrites one statement (string literals protected) into SQLite's dialect.</summary>
        string Rewrite(string s)
        {
            s = Regex.Replace(s, @"\[([^\]]*?)\s+\]", "[$1]"); // trailing blanks in a bracketed name don't count
            s = Regex.Replace(s, @"\bWITH\s*\(\s*(?:NOLOCK|UPDLOCK|HOLDLOCK|ROWLOCK)(?:\s*,\s*(?:NOLOCK|UPDLOCK|HOLDLOCK|ROWLOCK))*\s*\)|\(\s*NOLOCK\s*\)|\bCOLLATE\s+\w+", "", I); // SQLite locks the whole file
            if (Regex.IsMatch(s, @"^CREATE\s+TABLE\b", I)) s = Columns(s);
            s = Regex.Replace(s, @"(?:(?<db>\[[^\]]+\]|[A-Za-z_]\w*)\.(?:\[?dbo\]?)?\.?)?\b(?<v>sysobjects|sysdatabases|sys\.(?:objects|all_objects|tables|views|databases)|INFORMATION_SCHEMA\.(?:TABLES|COLUMNS|TABLE_CONSTRAINTS))\b", SysView, I);
            s = Regex.Replace(s, @"(?<![\w\]\.])(\[[^\]]+\]|[A-Za-z_]\w*)\s*\.\s*(?:\[dbo\]|dbo)?\s*\.(?=\s*[\[A-Za-z_])", m => Attach(m.Groups[1].Value), I);
            s = Regex.Replace(s, @"(?<![\]\.])(\[dbo\]|(?<!\w)dbo)\s*\.", "", I);
            s = Regex.Replace(s, @"\{\s*fn\s+NOW\s*\(\s*\)\s*\}|\bGETDATE\s*\(\s*\)|\bCURRENT_TIMESTAMP\b", Now, I);
            s = Regex.Replace(s, @"\bSCOPE_IDENTITY\s*\(\s*\)|@@IDENTITY\b", "last_insert_rowid()", I);
            s = Regex.Replace(s, @"@@ROWCOUNT\b", "changes()", I);
            s = Regex.Replace(s, @"@@VERSION\b", "'Microsoft SQL Server stand-in (SQLite ' || sqlite_version() || ')'", I);
            s = Regex.Replace(s, @"@@SERVERNAME\b", "'SqlServer'", I);
            s = Regex.Replace(s, @"\bDB_NAME\s*\(\s*\)", "'" + Database.Replace("'", "''") + "'", I);
            s = Regex.Replace(s, @"\b(ISNULL)\s*\(", "ifnull(", I);
            s = Regex.Replace(s, @"\b(SUBSTRING)\s*\(", "substr(", I);
            s = Regex.Replace(s, @"\b(DATEPART|DATEADD)\s*\(\s*(\w+)\s*,", "$1('$2',", I);
            s = Regex.Replace(s, @"\b(YEAR|MONTH|DAY)\s*\(", "datepart('$1',", I);
            s = Calls(s, "SCHEMA_NAME", a => "'dbo'");
            s = Calls(s, "OBJECT_ID", a => $"(SELECT name FROM sqlite_master WHERE type IN ('table','view') AND name = objname({a[0]}) COLLATE NOCASE)");
            s = Calls(s, "IDENT_CURRENT", a => $"(SELECT seq FROM sqlite_sequence WHERE name = objname({a[0]}) COLLATE NOCASE)");
            s = Calls(s, "COL_LENGTH", a => $"(SELECT collen(type) FROM pragma_table_info(objname({a[0]})) WHERE name = {a[1]} COLLATE NOCASE)");
            s = Calls(s, "COLUMNPROPERTY", a => $"(SELECT coalesce(typeinfo(type, 'length'), typeinfo(type, 'precision'), 0) FROM pragma_table_info({a[0]}) WHERE name = {a[1]} COLLATE NOCASE)");
            s = Calls(s, "CONVERT", a => Cast(a[1], a[0]));
            s = Calls(s, "CAST", a => { var m = Regex.Match(a[0], @"^(.*)\s+AS\s+(.+?)\s*$", I | RegexOptions.Singleline); return m.Success ? Cast(m.Groups[1].Value, m.Groups[2].Value) : "CAST(" + a[0] + ")"; });
            s = Calls(s, "EXISTS", a => Regex.IsMatch(a[0], @"^\s*\((.*)\)\s*$", RegexOptions.Singleline) ? "EXISTS " + a[0].Trim() : "EXISTS (" + a[0] + ")");
            s = Regex.Replace(s, @"^DELETE\s+(?!FROM\b)", "DELETE FROM ", I);
            s = Top(s);
            var textCols = new Lazy<HashSet<string>>(TextColumns); // read once, and only by a rewrite that needs it
            if (s.Contains('+')) s = Concat(s, textCols);
            s = TextToNumber(s, textCols);
            return Restore(s);
        }

        /// <summary>SELECT TOP n / TOP (n) becomes LIMIT n at the end of that SELECT.</summary>
        static string Top(string s)
        {
            var re = new Regex(@"\bSELECT(\s+(?:DISTINCT|ALL))?\s+TOP\s*(?:\(\s*([^()]+?)\s*\)|(\d+))(\s+PERCENT)?", I);
            for (Match m; (m = re.Match(s)).Success;)
            {
                int depth = 0, k = m.Index + m.Length;
                for (; k < s.Length; k++)
                {
                    if (s[k] == '(') depth++;
                    else if (s[k] == ')' && --depth < 0) break;
                }
                string n = m.Groups[2].Success ? m.Groups[2].Value : m.Groups[3].Value;
                s = s.Substring(0, m.Index) + "SELECT" + m.Groups[1].Value + s.Substring(m.Index + m.Length, k - m.Index - m.Length).TrimEnd() + " LIMIT " + n + (k < s.Length ? " " : "") + s.Substring(k);
            }
            return s;
        }

        /// <summary>The names of the text columns of this database's tables and views.</summary>
        HashSet<string> TextColumns()
        {
            var textCols = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            using var cmd = m_conn.CreateCommand();
            cmd.Transaction = m_tx;
            cmd.CommandText = "SELECT DISTINCT p.name FROM sqlite_master m, pragma_table_info(m.name) p WHERE m.type IN ('table','view') AND (p.type LIKE '%char%' OR p.type LIKE '%text%' OR p.type LIKE 'sysname%')";
            using var rd = cmd.ExecuteReader();
            while (rd.Read()) textCols.Add(rd.GetString(0));
            return textCols;
        }

        /// <summary>A text column compared with a number is compared as a number, as SQL Server converts it (Co = 6 matches '06'); an UPDATE's SET list is left as it is.</summary>
        string TextToNumber(string s, Lazy<HashSet<string>> textCols)
        {
            const string Num = @"-?\d+(?:\.\d+)?(?![\w.])", Op = @"\s*(?:=|<>|!=|<=|>=|<|>)\s*";
            string col = @"(?<![\w\]\.@#\u0001])(?:" + Id + @"\.)?(?<c>" + Id + ")";
            var re = new Regex("(?<e>" + col + ")(?=" + Op + Num + ")|(?<=(?<![\\w.\u0001])" + Num + Op + ")(?<e>" + col + ")", I);
            if (!re.IsMatch(s)) return s;
            var set = Regex.Match(s, @"^UPDATE\b.*?\bSET\b.*?(?=\bWHERE\b|$)", I | RegexOptions.Singleline);
            return re.Replace(s, m => set.Success && m.Index < set.Length || !textCols.Value.Contains(Unquote(m.Groups["c"].Value)) ? m.Value : "CAST(" + m.Value + " AS NUMERIC)");
        }

        /// <summary>+ between strings becomes ||: where an operand is a string literal, a text column or a string function.</summary>
        string Concat(string s, Lazy<HashSet<string>> textCols)
        {
            bool Texty(string word, string inner) => textCols.Value.Contains(Unquote(word.Split('.').Last())) || TextFns.Contains(word.ToLowerInvariant())
                                                     || (word.Equals("CAST", StringComparison.OrdinalIgnoreCase) && Regex.IsMatch(inner, @"\bAS\s+TEXT\s*$", I));
            var sb = new StringBuilder(s);
            for (int k = 0; k < sb.Length; k++)
            {
                if (sb[k] != '+') continue;
                string left = sb.ToString(0, k).TrimEnd(), right = sb.ToString(k + 1, sb.Length - k - 1).TrimStart();
                bool text = left.EndsWith('\u0001') || left.EndsWith('\'') || right.StartsWith('\u0001') || right.StartsWith('\'');
                if (!text && left.EndsWith(')'))
                {
                    int depth = 0, j = left.Length - 1;
                    for (; j >= 0; j--) { depth += left[j] == ')' ? 1 : left[j] == '(' ? -1 : 0; if (depth == 0) break; }
                    var w = Regex.Match(left.Substring(0, Math.Max(j, 0)), @"(\w+)\s*$");
                    text = j > 0 && w.Success && Texty(w.Groups[1].Value, left.Substring(j + 1, left.Length - j - 2));
                }
                else if (!text && Regex.Match(left, @"(" + Id + @"(?:\." + Id + @")*)$") is var lm && lm.Success) text = Texty(lm.Value, "");
                if (!text && Regex.Match(right, @"^(" + Id + @"(?:\." + Id + @")*)\s*(\()?") is var rm && rm.Success)
                {
                    string w = rm.Groups[1].Value;
                    if (w.Equals("CASE", StringComparison.OrdinalIgnoreCase)) text = Regex.IsMatch(right, @"^CASE\b.*?\bTHEN\s*[\u0001']", I | RegexOptions.Singleline);
                    else if (rm.Groups[2].Success)
                    {
                        int depth = 0, j = rm.Length - 1;
                        for (; j < right.Length; j++) { depth += right[j] == '(' ? 1 : right[j] == ')' ? -1 : 0; if (depth == 0) break; }
                        text = Texty(w, right.Substring(rm.Length, Math.Max(0, Math.Min(j, right.Length) - rm.Length)));
                    }
                    else text = Texty(w, "");
                }
                if (text) { sb.Remove(k, 1).Insert(k, "||"); k++; }
            }
            return sb.ToString();
        }

        // ---- running a statement on SQLite ----

        static object ToSqlite(object v) => v switch
        {
            null => DBNull.Value,
            DateTime d => d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv),
            bool b => b ? 1L : 0L,
            decimal m => (double)m,
            Guid g => g.ToString().ToUpperInvariant(),
            TimeSpan t => t.ToString(),
            _ => v
        };

        public static string Literal(object v) => v switch
        {
            null => "NULL",
            string s => "N'" + s.Replace("'", "''") + "'",
            byte[] b => "0x" + Convert.ToHexString(b),
            DateTime or Guid or TimeSpan => "'" + ToSqlite(v) + "'",
            bool x => x ? "1" : "0",
            IFormattable f => f.ToString(null, Inv),
            _ => v.ToString()
        };

        Result Query(string sql, Dictionary<string, object> pars, bool dml)
        {
            using var cmd = m_conn.CreateCommand();
            cmd.CommandText = sql;
            cmd.Transaction = m_tx;
            if (pars != null)
                foreach (string name in Regex.Matches(sql, @"@\w+").Select(x => x.Value).Distinct())
                {
                    var p = pars.FirstOrDefault(x => x.Key.Equals(name, StringComparison.OrdinalIgnoreCase));
                    if (p.Key != null) cmd.Parameters.AddWithValue(name, ToSqlite(p.Value));
                }
            try
            {
                using var rd = cmd.ExecuteReader();
                if (rd.FieldCount == 0) return Done(dml ? rd.RecordsAffected : -1);
                var decl = new string[rd.FieldCount];
                for (int k = 0; k < decl.Length; k++) try { decl[k] = rd.GetDataTypeName(k); } catch (Exception) { }
                var r = new Result { Rows = new List<object[]>(), Columns = new Col[rd.FieldCount] };
                while (rd.Read())
                {
                    var row = new object[rd.FieldCount];
                    for (int k = 0; k < row.Length; k++) row[k] = rd.IsDBNull(k) ? null : rd.GetValue(k);
                    r.Rows.Add(row);
                }
                for (int k = 0; k < decl.Length; k++) r.Columns[k] = Column(rd.GetName(k), decl[k], r.Rows.Select(x => x[k]).Where(x => x != null).ToList());
                if (decl.Length == 1 && (sql.Contains("FROM sqlite_sequence") || rd.GetName(0) == "last_insert_rowid()")) { r.Columns[0].Kind = 'm'; r.Columns[0].Size = 0; } // IDENT_CURRENT, @@IDENTITY and SCOPE_IDENTITY() are numeric(38,0)
                if (r.Columns.Any(c => c.Kind == 'i')) // a numeric IDENTITY column (and its MAX/MIN) answers numeric, as SQL Server's does
                {
                    var numeric = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
                    using (var q = m_conn.CreateCommand())
                    {
                        q.CommandText = "SELECT sql FROM sqlite_master WHERE sql LIKE '%/*numeric*/%'";
                        q.Transaction = m_tx;
                        using var qr = q.ExecuteReader();
                        while (qr.Read()) foreach (Match m in Regex.Matches(qr.GetString(0), @"(\w+)\W*\s+INTEGER /\*numeric\*/")) numeric.Add(m.Groups[1].Value);
                    }
                    for (int k = 0; k < decl.Length; k++)
                        if (r.Columns[k].Kind == 'i' && numeric.Contains(Regex.Replace(rd.GetName(k), @"^(?:max|min)\s*\(\s*\[?(\w+)\]?\s*\)$", "$1", I))) { r.Columns[k].Kind = 'm'; r.Columns[k].Size = 0; }
                }
                r.Count = r.Rows.Count;
                if (m_browse)
                    foreach (DataRow info in rd.GetSchemaTable().Rows)
                    {
                        Col c = r.Columns[(int)info["ColumnOrdinal"]];
                        c.Table = info["BaseTableName"] as string;
                        c.Base = info["BaseColumnName"] as string;
                        c.Key = info["IsKey"] is true;
                        c.Identity = info["IsAutoIncrement"] is true;
                    }
                return r;
            }
            catch (SqliteException e)
            {
                Console.Error.WriteLine("sqlite: " + sql);
                throw;
            }
        }

        /// <summary>The TDS type of a column: from its declared type, else from its values.</summary>
        static Col Column(string name, string decl, List<object> values)
        {
            var c = new Col { Name = name.IndexOfAny("(|'+".ToCharArray()) >= 0 || name.Length > 128 ? "" : name, Kind = 's' };
            string t = (decl ?? "").ToLowerInvariant();
            var dm = Regex.Match(t, @"^(?:decimal|numeric)(?:_(\d+)_(\d+))?$");
            switch (t)
            {
                case "int": c.Kind = 'i'; c.Size = 4; break;
                case "bigint": c.Kind = 'i'; c.Size = 8; break;
                case "smallint": c.Kind = 'i'; c.Size = 2; break;
                case "tinyint": c.Kind = 'i'; c.Size = 1; break;
                case "bit": c.Kind = 'b'; break;
                case "float": c.Kind = 'f'; c.Size = 8; break;
                case "money": case "smallmoney": c.Kind = 'm'; c.Size = 4; break;
                case "datetime": case "smalldatetime": case "datetime2": case "date": c.Kind = 'd'; break;
                case "uniqueidentifier": c.Kind = 'g'; break;
                case "varbinary": case "binary": case "image": case "timestamp": c.Kind = 'x'; break;
                case "integer": case "real": case "text": case "blob": case "":
                    if (values.Count == 0) { if (t == "integer") { c.Kind = 'i'; c.Size = 4; } else if (t == "real") { c.Kind = 'f'; c.Size = 8; } }
                    else if (values.All(v => v is long)) { c.Kind = 'i'; c.Size = values.All(v => (long)v >= int.MinValue && (long)v <= int.MaxValue) ? 4 : 8; }
                    else if (values.All(v => v is long || v is double)) { c.Kind = 'f'; c.Size = 8; }
                    else if (values.All(v => v is byte[])) c.Kind = 'x';
                    else if (values.All(v => v is string s && Regex.IsMatch(s, @"^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d(\.\d+)?$"))) c.Kind = 'd';
                    break;
                default:
                    if (dm.Success) { c.Kind = 'm'; c.Size = dm.Groups[2].Success ? int.Parse(dm.Groups[2].Value) : 0; }
                    break;
            }
            return c;
        }
    }
}
