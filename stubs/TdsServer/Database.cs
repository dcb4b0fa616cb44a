// Part of the SQL Server stand-in: one catalog as one SQLite file (Mono.Data.Sqlite). Runs each
// T-SQL statement after the small rewrites in Rewriter, and turns the rows into typed columns.
// Stored forms: datetime 'yyyy-MM-dd HH:mm:ss[.fff]', bit 0/1, uniqueidentifier as text; text and
// uniqueidentifier columns compare case-insensitively, as under SQL Server's default collation.
using System;
using System.Collections.Generic;
using System.Data.SqlTypes;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace TdsServer
{
    sealed class Database : IDisposable
    {
        static readonly bool Trace = !string.IsNullOrEmpty(Environment.GetEnvironmentVariable("TDSSERVER_TRACE"));
        readonly SqliteConnection conn;
        readonly string name;
        Dictionary<string, HashSet<string>> kinds;      // column name -> kinds of that name over all tables
        bool inTransaction;
        long transactionId;

        static Database()
        {
            SqliteFunction.RegisterFunction(typeof(ConvertFunction));
            SqliteFunction.RegisterFunction(typeof(DateAddFunction));
            SqliteFunction.RegisterFunction(typeof(NormFunction));
        }

        public static string Find(string folder, string catalog)
        {
            return Directory.GetFiles(folder, "*.db").FirstOrDefault(f =>
                string.Equals(Path.GetFileNameWithoutExtension(f), catalog, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>Creates a catalog's file by running its schema-and-seed script (GO lines separate batches).</summary>
        public static void Create(string path, string script)
        {
            try
            {
                using (var db = new Database(path))
                    foreach (string batch in Regex.Split(script, @"^\s*GO\s*;?\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
                        db.Execute(batch, null, new TokenWriter(), false);
            }
            catch (SqlError e)
            {
                foreach (string f in new[] { path, path + "-wal", path + "-shm" }) File.Delete(f);
                throw new InvalidOperationException(Path.GetFileName(path) + ": " + e.Message);
            }
        }

        public Database(string path)
        {
            name = Path.GetFileNameWithoutExtension(path);
            conn = new SqliteConnection("Data Source=" + path + ";Journal Mode=WAL;Synchronous=Normal");  // Open sets both
            conn.Open();
            Exec("PRAGMA busy_timeout=10000");
            LoadKinds();
        }

        public void Dispose()
        {
            if (inTransaction) try { Exec("ROLLBACK"); } catch (SqliteException) { }
            conn.Dispose();
        }

        void Exec(string sql)
        {
            using (var cmd = conn.CreateCommand()) { cmd.CommandText = sql; cmd.ExecuteNonQuery(); }
        }

        /// <summary>Name and kind of each column of a table.</summary>
        List<KeyValuePair<string, string>> Columns(string table)
        {
            var list = new List<KeyValuePair<string, string>>();
            using (var cmd = conn.CreateCommand())
            {
                cmd.CommandText = "PRAGMA table_info(\"" + table + "\")";
                using (var r = cmd.ExecuteReader())
                    while (r.Read()) list.Add(new KeyValuePair<string, string>(r.GetString(1), Column.KindOf(r.IsDBNull(2) ? "" : r.GetString(2)) ?? "text"));
            }
            return list;
        }

        void LoadKinds()
        {
            kinds = new Dictionary<string, HashSet<string>>(StringComparer.OrdinalIgnoreCase);
            var tables = new List<string>();
            using (var cmd = conn.CreateCommand())
            {
                cmd.CommandText = "SELECT name FROM sqlite_master WHERE type IN ('table','view')";
                using (var r = cmd.ExecuteReader()) while (r.Read()) tables.Add(r.GetString(0));
            }
            foreach (var c in tables.SelectMany(Columns))
            {
                HashSet<string> set;
                if (!kinds.TryGetValue(c.Key, out set)) kinds[c.Key] = set = new HashSet<string>();
                set.Add(c.Value);
            }
        }

        // ---- transactions: TM requests, or BEGIN TRAN / COMMIT / ROLLBACK in a batch ----

        byte[] Descriptor() { var b = new byte[9]; b[0] = 8; BitConverter.GetBytes(transactionId).CopyTo(b, 1); return b; }

        public void Begin(TokenWriter w)
        {
            // SQL Server allows nested BEGIN TRAN, counting each in @@TRANCOUNT, but this stub
            // rejects a second one with error 50000.
            if (inTransaction) throw new SqlError(50000, "Nested transactions are not supported.");
            Run("BEGIN IMMEDIATE");
            inTransaction = true;
            transactionId++;
            w.EnvChange(8, Descriptor(), new byte[] { 0 });
        }

        public void Commit(TokenWriter w)
        {
            if (!inTransaction) throw new SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            Run("COMMIT");
            inTransaction = false;
            w.EnvChange(9, new byte[] { 0 }, Descriptor());
        }

        public void Rollback(TokenWriter w)
        {
            if (!inTransaction) throw new SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            try { Exec("ROLLBACK"); } catch (SqliteException) { }    // SQLite may have ended it already
            inTransaction = false;
            w.EnvChange(10, new byte[] { 0 }, Descriptor());
        }

        /// <summary>A pooled connection is reused: roll back what is left open and acknowledge the reset.</summary>
        public void Reset(TokenWriter w)
        {
            if (inTransaction) Rollback(new TokenWriter());
            w.EnvChange(18, new byte[] { 0 }, new byte[] { 0 });
        }

        void Run(string sql)
        {
            try { Exec(sql); }
            catch (SqliteException e) { throw Error(e); }
        }

        // ---- statements ----

        /// <summary>Runs a batch: one result set or row count per statement (statements end at ';').</summary>
        public void Execute(string sql, IDictionary<string, object> prms, TokenWriter w, bool inProc)
        {
            byte done = inProc ? (byte)0xFF : (byte)0xFD;
            var statements = Rewriter.Statements(sql);
            for (int k = 0; k < statements.Count; k++)
            {
                var r = new Rewriter(statements[k], prms, kinds);
                ushort more = (ushort)(inProc || k < statements.Count - 1 ? 1 : 0);
                string w1 = r.Word(0), w2 = r.Word(1);
                if (w1 == "BEGIN" && (w2 == "TRAN" || w2 == "TRANSACTION")) Begin(w);
                else if (w1 == "COMMIT") Commit(w);
                else if (w1 == "ROLLBACK") Rollback(w);
                else if (w1 != "SET" && w1 != "USE") { Statement(r, prms, w, done, more, w1, w2); continue; }
                w.Done(done, more, 0, 0);      // SET options and USE are accepted and ignored
            }
            if (statements.Count == 0 && !inProc) w.Done(done, 0, 0, 0);
        }

        void Statement(Rewriter rw, IDictionary<string, object> prms, TokenWriter w, byte done, ushort more, string w1, string w2)
        {
            string sql = rw.Apply(), table = w1 == "CREATE" && w2 == "TABLE" ? rw.Name(2) : null;
            var textColumns = rw.TextColumns();
            if (Trace) Console.Error.WriteLine("[" + name + "] " + sql);
            try
            {
                using (var cmd = conn.CreateCommand())
                {
                    cmd.CommandText = sql;
                    if (prms != null)
                        foreach (var p in prms) cmd.Parameters.AddWithValue(p.Key, Values.Bind(p.Value, rw.DateParams.Contains(p.Key)));
                    using (var r = cmd.ExecuteReader())
                    {
                        if (r.FieldCount > 0)
                        {
                            var cols = Enumerable.Range(0, r.FieldCount).Select(i => new Column(r.GetName(i), textColumns.Contains(i) ? "nvarchar" : r.GetDataTypeName(i))).ToList();
                            var rows = new List<object[]>();
                            while (r.Read())
                            {
                                var row = new object[cols.Count];
                                for (int i = 0; i < row.Length; i++) row[i] = Raw(r, i);
                                rows.Add(row);
                            }
                            for (int i = 0; i < cols.Count; i++) cols[i].Resolve(rows, i);
                            w.Results(cols, rows);
                            w.Done(done, (ushort)(more | 0x10), 0xC1, rows.Count);
                        }
                        else if (w1 == "INSERT" || w1 == "UPDATE" || w1 == "DELETE")
                            w.Done(done, (ushort)(more | 0x10), (ushort)(w1 == "INSERT" ? 0xC3 : w1 == "DELETE" ? 0xC4 : 0xC5), r.RecordsAffected);
                        else
                            w.Done(done, more, 0, 0);
                    }
                }
            }
            catch (SqliteException e) { throw Error(e); }
            if (table != null) AddNormTriggers(table);
            if (w1 == "CREATE" || w1 == "ALTER" || w1 == "DROP") LoadKinds();
        }

        static object Raw(SqliteDataReader r, int i)
        {
            if (r.IsDBNull(i)) return null;
            try { return r.GetValue(i); }
            catch (FormatException) { return r.GetString(i); }     // text that Mono cannot read as the declared type
        }

        /// <summary>Keeps datetime and bit columns in their stored forms, whatever text a statement writes.</summary>
        void AddNormTriggers(string table)
        {
            var sets = Columns(table).Where(c => c.Value == "datetime" || c.Value == "bit")
                .Select(c => string.Format("\"{0}\" = tds_norm('{1}', \"{0}\")", c.Key, c.Value)).ToList();
            if (sets.Count == 0) return;
            foreach (string ev in new[] { "INSERT", "UPDATE" })
                Exec(string.Format("CREATE TRIGGER \"tds_norm_{0}_{1}\" AFTER {1} ON \"{0}\" BEGIN UPDATE \"{0}\" SET {2} WHERE rowid = NEW.rowid; END",
                    table, ev, string.Join(", ", sets)));
        }

        static SqlError Error(SqliteException e)
        {
            // SQLite's message text is kept, and a SQL Server error number is picked from it by
            // keyword. So messages differ from SQL Server's, and any unmatched failure gets 50000.
            string m = e.Message.Replace("SQLite error", "").Trim();
            int n = m.Contains("UNIQUE constraint") ? 2627 : m.Contains("NOT NULL constraint") ? 515 : m.Contains("FOREIGN KEY constraint") ? 547
                : m.Contains("no such table") ? 208 : m.Contains("no such column") ? 207 : m.Contains("syntax error") ? 102 : 50000;
            return new SqlError(n, m);
        }
    }

    /// <summary>A result column: its TDS kind comes from the SQLite declared type, or from the values when computed.</summary>
    sealed class Column
    {
        static readonly Regex DateText = new Regex(@"^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d(\.\d{1,7})?$");
        public readonly string Name;
        public string Kind;
        public byte Precision = 18, Scale;
        public bool Max;

        public Column(string name, string declared)
        {
            Name = name;
            Kind = KindOf(declared);
            var m = Regex.Match(declared, @"\(\s*(\d+)\s*(?:,\s*(\d+)\s*)?\)");
            if (Kind == "decimal" && m.Success) { Precision = byte.Parse(m.Groups[1].Value); Scale = m.Groups[2].Success ? byte.Parse(m.Groups[2].Value) : (byte)0; }
        }

        /// <summary>int, bigint, bit, datetime, guid, decimal, float or text; null when not declared.</summary>
        public static string KindOf(string declared)
        {
            // tinyint and smallint come out as int; date, datetime2 and datetimeoffset as
            // datetime; and money, time and any other unmatched type as text. SQL Server reports
            // each of these as its own type.
            string d = Regex.Replace(declared.ToLowerInvariant(), @"\(.*", "").Trim(' ', '[', ']');
            if (d.Length == 0) return null;
            if (d == "bigint") return d;
            if (d.Contains("int")) return "int";
            if (d == "bit") return "bit";
            if (d.StartsWith("date") || d == "smalldatetime") return "datetime";
            if (d == "uniqueidentifier") return "guid";
            if (d == "decimal" || d == "numeric") return "decimal";
            if (d == "float" || d == "real" || d.StartsWith("double")) return "float";
            return "text";
        }

        public void Resolve(List<object[]> rows, int i)
        {
            var values = rows.Select(r => r[i]).Where(v => v != null).ToList();
            if (Kind == null)
                Kind = values.Count == 0 ? "text"
                    : values.All(v => v is long) ? "int"
                    : values.All(v => v is long || v is double) ? "float"
                    : values.All(v => v is string && DateText.IsMatch((string)v)) ? "datetime" : "text";
            foreach (var row in rows)
                if (row[i] != null)
                {
                    try { row[i] = Convert(row[i]); }
                    catch (Exception e) when (!(e is SqlError))
                    {
                        throw new SqlError(245, "Conversion failed when converting the value '" + row[i] + "' of column " + Name + " to data type " + Kind + ".");
                    }
                }
            if (Kind == "int" && rows.Any(r => r[i] != null && ((long)r[i] > int.MaxValue || (long)r[i] < int.MinValue)))
                Kind = "bigint";
            if (Kind == "text") Max = rows.Any(r => r[i] != null && ((string)r[i]).Length > 4000);
        }

        object Convert(object v)
        {
            var inv = CultureInfo.InvariantCulture;
            string s = v as string;
            DateTime d;
            switch (Kind)
            {
                case "int": case "bigint":
                    return s != null ? long.Parse(s.Trim(), inv) : v is bool ? ((bool)v ? 1L : 0L) : System.Convert.ToInt64(v, inv);
                case "bit": return s != null ? s == "1" || Values.Eq(s, "true") : v is bool ? v : System.Convert.ToDouble(v, inv) != 0;
                case "float": return System.Convert.ToDouble(v, inv);
                case "decimal":
                    decimal m = s != null ? decimal.Parse(s, NumberStyles.Float, inv) : System.Convert.ToDecimal(v, inv);
                    return SqlDecimal.ConvertToPrecScale(new SqlDecimal(Math.Round(m, Scale)), Precision, Scale);
                case "datetime":
                    if (v is DateTime) return v;
                    if (s != null && Values.ParseDate(s, out d)) return d;
                    throw new FormatException();
                case "guid": return v is Guid ? v : v is byte[] ? new Guid((byte[])v) : new Guid(s);
                default: return Values.Text(v);
            }
        }
    }

    /// <summary>Value conversions shared by parameters, result columns and the SQL functions below.</summary>
    static class Values
    {
        public static bool Eq(string a, string b) { return string.Equals(a, b, StringComparison.OrdinalIgnoreCase); }

        static readonly Dictionary<int, string> Styles = new Dictionary<int, string>
        {
            { 23, "yyyy-MM-dd" }, { 120, "yyyy-MM-dd HH:mm:ss" }, { 121, "yyyy-MM-dd HH:mm:ss.fff" }, { 108, "HH:mm:ss" }, { 112, "yyyyMMdd" }
        };
        static readonly string[] Formats = { "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyyMMdd", "yyyyMMdd HH:mm:ss.FFFFFFF" };

        /// <summary>The stored datetime form: it sorts and compares as text.</summary>
        public static string Format(DateTime d)
        {
            return d.ToString(d.Millisecond == 0 ? "yyyy-MM-dd HH:mm:ss" : "yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture);
        }

        public static bool ParseDate(object v, out DateTime d)
        {
            d = default(DateTime);
            if (v is DateTime) { d = (DateTime)v; return true; }
            string s = (v as string ?? "").Trim();
            return DateTime.TryParseExact(s, Formats, CultureInfo.InvariantCulture, DateTimeStyles.None, out d)
                || DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, out d)
                || DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out d);
        }

        public static string Text(object v)
        {
            if (v is DateTime) return Format((DateTime)v);
            if (v is double) return ((double)v).ToString("R", CultureInfo.InvariantCulture);
            if (v is bool) return (bool)v ? "1" : "0";
            return System.Convert.ToString(v, CultureInfo.InvariantCulture);
        }

        /// <summary>A parameter value as SQLite stores it; a string compared with a datetime column too.</summary>
        public static object Bind(object v, bool dateColumn)
        {
            DateTime d;
            string s = v as string;
            if (v == null || v is DBNull) return DBNull.Value;
            if (s != null && dateColumn && ParseDate(s, out d)) return Format(d);
            if (v is bool) return (bool)v ? 1L : 0L;
            if (v is DateTime) return Format((DateTime)v);
            if (v is Guid) return v.ToString();
            if (v is decimal || v is float) return System.Convert.ToDouble(v);
            if (v is byte || v is short || v is int) return System.Convert.ToInt64(v);
            return v;
        }

        /// <summary>CONVERT(type, value[, style]) to a char type (dates by style) or to datetime.</summary>
        public static object Convert(string type, object v, object style)
        {
            var inv = CultureInfo.InvariantCulture;
            string t = Regex.Replace(type.ToLowerInvariant(), @"\s|\(.*", "");
            var len = Regex.Match(type, @"\((\d+)\)");
            DateTime d;
            if (v == null || v is DBNull) return null;
            if (t.Contains("char") || t.Contains("text"))
            {
                string s = Values.Text(v);
                if (style != null && !(style is DBNull) && ParseDate(v, out d))
                {
                    string format;
                    // Only these five styles reformat a date, and any other style leaves the
                    // stored text form. SQL Server supports many more styles and rejects unknown
                    // ones.
                    if (Styles.TryGetValue(System.Convert.ToInt32(style), out format)) s = d.ToString(format, inv);
                }
                // With no length given the text is not cut, whereas SQL Server's CONVERT to a char
                // type without a length cuts it at 30 characters.
                return len.Success && s.Length > int.Parse(len.Groups[1].Value) ? s.Substring(0, int.Parse(len.Groups[1].Value)) : s;
            }
            // A target type other than a char type or a date type returns the value unchanged, so
            // CONVERT(int, '5') stays text here, whereas SQL Server converts it.
            return Column.KindOf(t) != "datetime" ? v : ParseDate(v, out d) ? Format(t == "date" ? d.Date : d) : null;
        }

        /// <summary>DATEADD(unit, n, date).</summary>
        public static object DateAdd(string unit, object n, object v)
        {
            DateTime d;
            if (n == null || n is DBNull || !ParseDate(v, out d)) return null;
            int k = System.Convert.ToInt32(n, CultureInfo.InvariantCulture);
            switch (unit.ToLowerInvariant())
            {
                case "year": case "yy": case "yyyy": return Format(d.AddYears(k));
                case "month": case "mm": case "m": return Format(d.AddMonths(k));
                case "week": case "wk": case "ww": return Format(d.AddDays(7 * k));
                case "hour": case "hh": return Format(d.AddHours(k));
                case "minute": case "mi": case "n": return Format(d.AddMinutes(k));
                case "second": case "ss": case "s": return Format(d.AddSeconds(k));
                // Any other unit, such as quarter or millisecond, adds days here, unlike SQL
                // Server, which adds quarters or milliseconds and rejects unknown units.
                default: return Format(d.AddDays(k));      // day, dd, d
            }
        }

        /// <summary>tds_norm(kind, value): the stored form of a datetime or bit value.</summary>
        public static object Norm(string kind, object v)
        {
            DateTime d;
            string s = v as string;
            if (kind == "datetime") return s != null && ParseDate(s, out d) ? Format(d) : v;
            if (s != null) return s == "1" || Eq(s, "true") ? 1L : s == "0" || Eq(s, "false") ? 0L : v;
            return v is long || v is double ? (object)(System.Convert.ToDouble(v) != 0 ? 1L : 0L) : v;
        }
    }

    // SQLite functions that the rewrites call. A failed conversion gives NULL.
    [SqliteFunction(Name = "tds_convert", Arguments = -1, FuncType = FunctionType.Scalar)]
    sealed class ConvertFunction : SqliteFunction
    {
        public override object Invoke(object[] a)
        {
            // A failed CONVERT gives NULL here, while SQL Server's CONVERT raises a conversion
            // error and only TRY_CONVERT gives NULL.
            try { return Values.Convert((string)a[0], a[1], a.Length > 2 ? a[2] : null); } catch (Exception) { return null; }
        }
    }

    [SqliteFunction(Name = "tds_dateadd", Arguments = 3, FuncType = FunctionType.Scalar)]
    sealed class DateAddFunction : SqliteFunction
    {
        public override object Invoke(object[] a)
        {
            try { return Values.DateAdd((string)a[0], a[1], a[2]); } catch (Exception) { return null; }
        }
    }

    [SqliteFunction(Name = "tds_norm", Arguments = 2, FuncType = FunctionType.Scalar)]
    sealed class NormFunction : SqliteFunction
    {
        public override object Invoke(object[] a)
        {
            try { return Values.Norm((string)a[0], a[1]); } catch (Exception) { return a[1]; }
        }
    }
}
