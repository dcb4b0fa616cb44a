// Part of the SQL Server stand-in: the T-SQL that the programs send, rewritten for SQLite.
// Each rewrite is one small named method, listed in Apply(); add a new one there.
using System;
using System.Collections.Generic;
using System.Linq;

namespace TdsServer
{
    enum TokenKind { Space, Word, Quoted, Str, Num, Param, Op }

    sealed class Tok
    {
        public TokenKind Kind;
        public string Text;
        public Tok(TokenKind kind, string text) { Kind = kind; Text = text; }
    }

    sealed class Rewriter
    {
        /// <summary>
        /// Random hex in the 8-4-4-4-12 layout, lower-cased and with no version bits set, whereas
        /// SQL Server's NEWID gives a version 4 GUID that shows in upper case when converted to
        /// text.
        /// </summary>
        const string NewIdSql = "(lower(hex(randomblob(4))||'-'||hex(randomblob(2))||'-'||hex(randomblob(2))||'-'||hex(randomblob(2))||'-'||hex(randomblob(6))))";
        static readonly string[] Comparisons = { "=", "<>", "!=", "<", ">", "<=", ">=" };

        /// <summary>T-SQL functions rewritten where they are called: name -> rewrite at the name's token.</summary>
        static readonly Dictionary<string, Action<Rewriter, int>> Functions = new Dictionary<string, Action<Rewriter, int>>(StringComparer.OrdinalIgnoreCase)
        {
            { "GETDATE", (r, i) => r.ReplaceCall(i, "(datetime('now','localtime'))") },
            { "NEWID", (r, i) => r.ReplaceCall(i, NewIdSql) },
            { "ISNULL", (r, i) => r.T[i].Text = "ifnull" },
            { "CONVERT", (r, i) => r.QuoteFirstArgument(i, "tds_convert") },    // CONVERT(varchar(10), x, 23)
            { "DATEADD", (r, i) => r.QuoteFirstArgument(i, "tds_dateadd") },    // DATEADD(day, n, x)
        };

        public List<Tok> T;
        readonly IDictionary<string, object> prms;
        readonly Dictionary<string, HashSet<string>> kinds;
        public readonly HashSet<string> DateParams = new HashSet<string>(StringComparer.OrdinalIgnoreCase);

        public Rewriter(List<Tok> tokens, IDictionary<string, object> parameters, Dictionary<string, HashSet<string>> columnKinds)
        {
            T = tokens;
            prms = parameters;
            kinds = columnKinds;
        }

        public string Apply()
        {
            NLiterals();
            CreateTable();
            // GETDATE becomes SQLite's local datetime text, which stops at whole seconds, while
            // SQL Server's GETDATE returns a datetime value that keeps fractions of a second.
            FunctionCalls();
            Top();
            StringConcat();
            TypedLiterals();
            return string.Concat(T.Select(t => t.Text));
        }

        // ---- the rewrites ----

        /// <summary>N'...' -> '...'</summary>
        void NLiterals()
        {
            for (int i = T.Count - 2; i >= 0; i--)
                if (T[i].Kind == TokenKind.Word && Eq(T[i].Text, "N") && T[i + 1].Kind == TokenKind.Str) T.RemoveAt(i);
        }

        /// <summary>CREATE TABLE: IDENTITY -> INTEGER PRIMARY KEY AUTOINCREMENT (the identity column is the
        /// primary key); (max) dropped; text and uniqueidentifier columns COLLATE NOCASE.</summary>
        void CreateTable()
        {
            int open = T.FindIndex(t => t.Kind == TokenKind.Op && t.Text == "(");
            if (Word(0) != "CREATE" || Word(1) != "TABLE" || open < 0) return;
            int close = Match(open);
            var defs = new List<Rewriter> { new Rewriter(new List<Tok>(), prms, kinds) };
            for (int i = open + 1, depth = 0; i < close; i++)
            {
                if (IsOp(i, "(")) depth++;
                if (IsOp(i, ")")) depth--;
                if (depth == 0 && IsOp(i, ",")) defs.Add(new Rewriter(new List<Tok>(), prms, kinds));
                else defs[defs.Count - 1].T.Add(T[i]);
            }
            var list = T.Take(open + 1).ToList();
            for (int i = 0; i < defs.Count; i++)
            {
                defs[i].ColumnDefinition();
                if (i > 0) list.Add(new Tok(TokenKind.Op, ","));
                list.AddRange(defs[i].T);
            }
            list.AddRange(T.Skip(close));
            T = list;
        }

        void ColumnDefinition()
        {
            int t = Next(Next(-1));
            if (t < 0 || new[] { "CONSTRAINT", "PRIMARY", "UNIQUE", "CHECK", "FOREIGN" }.Contains(Word(0))) return;
            if (IsOp(Next(t), "(") && IsWord(Next(Next(t)), "max")) T.RemoveRange(Next(t), Match(Next(t)) - Next(t) + 1);  // nvarchar(max)
            int end = IsOp(Next(t), "(") ? Match(Next(t)) : t;
            int id = T.FindIndex(x => x.Kind == TokenKind.Word && Eq(x.Text, "IDENTITY"));
            if (id < 0)
            {
                string kind = Column.KindOf(Unquote(T[t]));
                if ((kind == "text" || kind == "guid") && !T.Any(x => Eq(x.Text, "COLLATE"))) T.Insert(end + 1, new Tok(TokenKind.Word, " COLLATE NOCASE"));
                return;
            }
            // IDENTITY(seed, increment) is dropped together with its arguments, so numbering
            // follows SQLite's AUTOINCREMENT from 1 in steps of 1, whereas SQL Server starts at
            // the seed and steps by the increment.
            T.RemoveRange(id, (IsOp(Next(id), "(") ? Match(Next(id)) : id) - id + 1);
            for (int i = T.Count - 1; i > end; i--)
                if (IsWord(i, "PRIMARY") && IsWord(Next(i), "KEY")) T.RemoveRange(i, Next(i) - i + 1);
            // The identity column always becomes the primary key and any PRIMARY KEY after its
            // type is removed, though in SQL Server IDENTITY alone makes no key.
            T.Insert(end + 1, new Tok(TokenKind.Word, " PRIMARY KEY AUTOINCREMENT"));
            T.RemoveRange(t, end - t + 1);
            T.Insert(t, new Tok(TokenKind.Word, "INTEGER"));
        }

        /// <summary>The T-SQL functions in the Functions table.</summary>
        void FunctionCalls()
        {
            for (int i = T.Count - 1; i >= 0; i--)
            {
                Action<Rewriter, int> rewrite;
                if (T[i].Kind == TokenKind.Word && IsOp(Next(i), "(") && Functions.TryGetValue(T[i].Text, out rewrite)) rewrite(this, i);
            }
        }

        /// <summary>SELECT [DISTINCT] TOP n ... -> SELECT [DISTINCT] ... LIMIT n (at the end of that SELECT)</summary>
        void Top()
        {
            for (int i = 0; i < T.Count; i++)
            {
                if (!IsWord(i, "SELECT")) continue;
                int top = Next(i);
                if (IsWord(top, "DISTINCT") || IsWord(top, "ALL")) top = Next(top);
                if (!IsWord(top, "TOP")) continue;
                // Only a bare or parenthesized count moves to LIMIT; a following PERCENT or WITH
                // TIES stays in the statement, where SQL Server would return that share of the
                // rows or the tied rows.
                int a = Next(top), b = IsOp(a, "(") ? Match(a) : a;
                string n = string.Concat(T.Skip(a).Take(b - a + 1).Select(x => x.Text));
                int end = b + 1;
                for (int depth = 0; end < T.Count; end++)
                {
                    if (IsOp(end, "(")) depth++;
                    if (IsOp(end, ")") && --depth < 0) break;
                }
                T.Insert(end, new Tok(TokenKind.Word, " LIMIT " + n + " "));
                T.RemoveRange(top, b - top + 1);
            }
        }

        /// <summary>a + b -> a || b when either side is a string literal, a string parameter or a text column.</summary>
        void StringConcat()
        {
            for (int i = 0; i < T.Count; i++)
                if (IsOp(i, "+") && (IsText(Previous(i)) || IsText(LastPart(Next(i))))) T[i].Text = "||";
        }

        /// <summary>A string literal compared with a bit column: 'true'/'false' -> 1/0; a literal or parameter
        /// with a datetime column: both sides in the stored datetime form (an alias may hold other text).</summary>
        void TypedLiterals()
        {
            for (int i = 0; i < T.Count; i++)
            {
                if (T[i].Kind != TokenKind.Str && T[i].Kind != TokenKind.Param) continue;
                int p = Previous(i), n = Next(i), col = IsComparison(p) ? Previous(p) : IsComparison(n) ? LastPart(Next(n)) : -1;
                if (!IsName(col)) continue;
                string value = T[i].Kind == TokenKind.Str ? T[i].Text.Substring(1, T[i].Text.Length - 2).Replace("''", "'") : null;
                DateTime d = default(DateTime);
                if (Is(col, "bit") && (Eq(value, "true") || Eq(value, "false"))) T[i].Text = Eq(value, "true") ? "1" : "0";
                else if (Is(col, "datetime") && (value == null || Values.ParseDate(value, out d)))
                {
                    if (value == null) DateParams.Add(T[i].Text);
                    else T[i].Text = "'" + Values.Format(d) + "'";
                    if (InSetList(col)) continue;
                    int start = col;
                    while (IsOp(Previous(start), ".") && IsName(Previous(Previous(start)))) start = Previous(Previous(start));
                    T.Insert(col + 1, new Tok(TokenKind.Op, ")"));
                    T.Insert(start, new Tok(TokenKind.Word, "tds_norm('datetime', "));
                    if (col < i) i += 2;
                }
            }
        }

        /// <summary>Whether token i stands in the SET list of an UPDATE (an assignment, not a comparison).</summary>
        bool InSetList(int i)
        {
            if (Word(0) != "UPDATE") return false;
            int set = T.FindIndex(t => t.Kind == TokenKind.Word && Eq(t.Text, "SET"));
            int where = T.FindIndex(Math.Max(set, 0), t => t.Kind == TokenKind.Word && Eq(t.Text, "WHERE"));
            return set >= 0 && i > set && (where < 0 || i < where);
        }

        /// <summary>Result columns of the outer SELECT that a CONVERT to a char type computes:
        /// they stay text, though their value may look like a datetime.</summary>
        public HashSet<int> TextColumns()
        {
            var set = new HashSet<int>();
            int i = Next(-1);
            if (!IsWord(i, "SELECT")) return set;
            i = Next(i);
            if (IsWord(i, "DISTINCT") || IsWord(i, "ALL")) i = Next(i);
            for (int col = 0, depth = 0, start = i; i >= 0; i++)
            {
                bool stop = i >= T.Count || depth == 0 && new[] { "FROM", "INTO", "WHERE", "UNION", "ORDER", "GROUP" }.Any(w => IsWord(i, w));
                if (stop || depth == 0 && IsOp(i, ","))
                {
                    int f = Next(start - 1);
                    if (IsWord(f, "tds_convert") && T[Next(Next(f))].Text.ToLowerInvariant().Contains("char")) set.Add(col);
                    if (IsOp(Previous(i < T.Count ? i : T.Count), "*")) return set;   // * stands for columns not counted here
                    if (stop) return set;
                    col++;
                    start = i + 1;
                }
                if (IsOp(i, "(")) depth++;
                if (IsOp(i, ")")) depth--;
            }
            return set;
        }

        // ---- helpers used by the rewrites ----

        static bool Eq(string a, string b) { return Values.Eq(a, b); }

        void ReplaceCall(int i, string sql)
        {
            T.RemoveRange(i, Match(Next(i)) - i + 1);
            T.Insert(i, new Tok(TokenKind.Word, sql));
        }

        void QuoteFirstArgument(int i, string function)
        {
            T[i].Text = function;
            int open = Next(i), comma = open + 1;
            for (int depth = 0; comma < T.Count && !(depth == 0 && IsOp(comma, ",")); comma++)
            {
                if (IsOp(comma, "(")) depth++;
                if (IsOp(comma, ")")) depth--;
            }
            string arg = string.Concat(T.Skip(open + 1).Take(comma - open - 1).Select(x => x.Text)).Trim();
            T.RemoveRange(open + 1, comma - open - 1);
            T.Insert(open + 1, new Tok(TokenKind.Str, "'" + arg.Replace("'", "''") + "'"));
        }

        bool IsText(int i)
        {
            object v;
            if (i < 0) return false;
            if (T[i].Kind == TokenKind.Str) return true;
            if (T[i].Kind == TokenKind.Param) return prms != null && prms.TryGetValue(T[i].Text, out v) && v is string;
            return IsName(i) && !IsOp(Next(i), "(") && Is(i, "text");
        }

        /// <summary>Whether the column named at i has this kind in every table that has it.</summary>
        bool Is(int i, string kind)
        {
            HashSet<string> set;
            return kinds.TryGetValue(Unquote(T[i]), out set) && set.All(k => k == kind);
        }

        bool IsComparison(int i) { return i >= 0 && T[i].Kind == TokenKind.Op && Comparisons.Contains(T[i].Text); }

        int LastPart(int i)
        {
            while (IsName(i) && IsOp(Next(i), ".")) i = Next(Next(i));
            return i;
        }

        int Match(int open)
        {
            for (int i = open, depth = 0; i < T.Count; i++)
            {
                if (IsOp(i, "(")) depth++;
                if (IsOp(i, ")") && --depth == 0) return i;
            }
            return T.Count - 1;
        }

        int Next(int i)
        {
            for (i++; i >= 0 && i < T.Count; i++) if (T[i].Kind != TokenKind.Space) return i;
            return -1;
        }

        int Previous(int i)
        {
            for (i--; i >= 0; i--) if (T[i].Kind != TokenKind.Space) return i;
            return -1;
        }

        bool IsOp(int i, string op) { return i >= 0 && i < T.Count && T[i].Kind == TokenKind.Op && T[i].Text == op; }

        bool IsWord(int i, string w) { return i >= 0 && T[i].Kind == TokenKind.Word && Eq(T[i].Text, w); }

        bool IsName(int i) { return i >= 0 && i < T.Count && (T[i].Kind == TokenKind.Word || T[i].Kind == TokenKind.Quoted); }

        static string Unquote(Tok t) { return t.Kind == TokenKind.Quoted ? t.Text.Substring(1, t.Text.Length - 2) : t.Text; }

        int Nth(int n)
        {
            int i = -1;
            for (int k = 0; k <= n; k++) i = Next(i);
            return i;
        }

        /// <summary>The n-th word of the statement in upper case (null when it is not a word).</summary>
        public string Word(int n) { int i = Nth(n); return i >= 0 && T[i].Kind == TokenKind.Word ? T[i].Text.ToUpperInvariant() : null; }

        /// <summary>The n-th token as a name, e.g. the table of CREATE TABLE.</summary>
        public string Name(int n) { int i = Nth(n); return IsName(i) ? Unquote(T[i]) : null; }

        // ---- tokens and statements ----

        /// <summary>Splits a batch into statements at ';' (outside strings, names and comments).</summary>
        public static List<List<Tok>> Statements(string sql)
        {
            // Statements are split only at ';', while SQL Server also runs several statements in
            // one batch with no separator; such statements stay one statement here.
            var all = new List<List<Tok>> { new List<Tok>() };
            foreach (var t in Tokenize(sql))
                if (t.Kind == TokenKind.Op && t.Text == ";") all.Add(new List<Tok>());
                else all[all.Count - 1].Add(t);
            return all.Where(s => s.Any(t => t.Kind != TokenKind.Space)).ToList();
        }

        static List<Tok> Tokenize(string s)
        {
            var list = new List<Tok>();
            for (int i = 0, j; i < s.Length; i = j)
            {
                char c = s[i];
                j = i + 1;
                TokenKind k = TokenKind.Op;
                if (char.IsWhiteSpace(c)) { while (j < s.Length && char.IsWhiteSpace(s[j])) j++; k = TokenKind.Space; }
                else if (c == '-' && j < s.Length && s[j] == '-') { while (j < s.Length && s[j] != '\n') j++; k = TokenKind.Space; }
                else if (c == '/' && j < s.Length && s[j] == '*') { j = s.IndexOf("*/", j + 1, StringComparison.Ordinal); j = j < 0 ? s.Length : j + 2; k = TokenKind.Space; }
                else if (c == '\'') { j = Close(s, i, '\''); k = TokenKind.Str; }
                else if (c == '[') { j = Close(s, i, ']'); k = TokenKind.Quoted; }
                else if (c == '"') { j = Close(s, i, '"'); k = TokenKind.Quoted; }
                else if (c == '@') { while (j < s.Length && (IsIdent(s[j]) || s[j] == '@')) j++; k = TokenKind.Param; }
                else if (char.IsDigit(c)) { while (j < s.Length && (char.IsLetterOrDigit(s[j]) || s[j] == '.')) j++; k = TokenKind.Num; }
                else if (IsIdent(c)) { while (j < s.Length && IsIdent(s[j])) j++; k = TokenKind.Word; }
                else if (j < s.Length && ("<>!".IndexOf(c) >= 0 && "=>".IndexOf(s[j]) >= 0 || c == '|' && s[j] == '|')) j++;
                list.Add(new Tok(k, s.Substring(i, j - i)));
            }
            return list;
        }

        static bool IsIdent(char c) { return char.IsLetterOrDigit(c) || c == '_' || c == '#' || c == '$'; }

        static int Close(string s, int i, char q)
        {
            for (int j = i + 1; j < s.Length; j++)
                if (s[j] == q)
                {
                    if (j + 1 < s.Length && s[j + 1] == q) j++;
                    else return j + 1;
                }
            return s.Length;
        }
    }
}
