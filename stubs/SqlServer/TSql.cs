// SQL Server stand-in: splits T-SQL batches into statements and rewrites the T-SQL that MariaDB lacks.
using System.Globalization;
using System.Text;
using System.Text.RegularExpressions;

/// <summary>
/// Lexes T-SQL into tokens, with whitespace and comments collapsed to one space and quotes removed
/// from strings and names. It then splits a batch into statements and rebuilds each statement as
/// MariaDB text, mapping functions, types, TOP, UPDATE ... FROM and @ parameters. The rewrite works
/// over ranges of tokens and recurses into each parenthesised group using the bracket pairs found
/// in the Rewriter constructor.
/// </summary>
enum TokenKind { Space, Word, Str, Num, Ident, Op }

record struct Tok(TokenKind Kind, string Text)
{
    public bool Is(string word) => (Kind == TokenKind.Word || Kind == TokenKind.Op) && string.Equals(Text, word, StringComparison.OrdinalIgnoreCase);
    public string Upper => Text.ToUpperInvariant();
}

/// <summary>A value bound to an @name: its SQL literal, and whether it was sent as text.</summary>
record Param(string Literal, bool IsText);

static class TSql
{
    public static List<Tok> Lex(string s)
    {
        var t = new List<Tok>();
        int i = 0;
        while (i < s.Length)
        {
            char c = s[i];
            int j = i + 1;
            if (char.IsWhiteSpace(c)) { while (j < s.Length && char.IsWhiteSpace(s[j])) j++; Add(t, TokenKind.Space, " "); }
            else if (c == '-' && At(s, j) == '-') { while (j < s.Length && s[j] != '\n') j++; Add(t, TokenKind.Space, " "); }
            else if (c == '/' && At(s, j) == '*') { j = s.IndexOf("*/", j + 1, StringComparison.Ordinal); j = j < 0 ? s.Length : j + 2; Add(t, TokenKind.Space, " "); }
            else if (c == '\'' || ((c == 'N' || c == 'n') && At(s, j) == '\''))
            {
                if (c != '\'') j++;
                t.Add(new Tok(TokenKind.Str, Quoted(s, ref j, '\'')));
            }
            else if (c == '[') t.Add(new Tok(TokenKind.Ident, Quoted(s, ref j, ']')));
            else if (c == '"' || c == '`') t.Add(new Tok(TokenKind.Ident, Quoted(s, ref j, c)));
            else if (char.IsDigit(c) || (c == '.' && char.IsDigit(At(s, j))))
            {
                while (j < s.Length && (char.IsLetterOrDigit(s[j]) || s[j] == '.' || ((s[j] == '+' || s[j] == '-') && (s[j - 1] == 'e' || s[j - 1] == 'E')))) j++;
                t.Add(new Tok(TokenKind.Num, s[i..j]));
            }
            else if (char.IsLetter(c) || c == '_' || c == '@' || c == '#' || c == '$')
            {
                while (j < s.Length && (char.IsLetterOrDigit(s[j]) || s[j] == '_' || s[j] == '@' || s[j] == '#' || s[j] == '$')) j++;
                t.Add(new Tok(TokenKind.Word, s[i..j]));
            }
            else
            {
                string two = j < s.Length ? s.Substring(i, 2) : "";
                if (two is "<=" or ">=" or "<>" or "!=" or "||") j++;
                t.Add(new Tok(TokenKind.Op, s[i..j]));
            }
            i = j;
        }
        return t;
    }

    static char At(string s, int i) => i < s.Length ? s[i] : '\0';

    static void Add(List<Tok> t, TokenKind k, string text)
    {
        if (t.Count == 0 || t[^1].Kind != TokenKind.Space) t.Add(new Tok(k, text));
    }

    // Reads a quoted run starting after the opening quote at j-1; a doubled closing quote stands for itself.
    static string Quoted(string s, ref int j, char close)
    {
        var sb = new StringBuilder();
        while (j < s.Length)
        {
            if (s[j] == close)
            {
                if (At(s, j + 1) == close) { sb.Append(close); j += 2; continue; }
                j++;
                return sb.ToString();
            }
            sb.Append(s[j++]);
        }
        return sb.ToString();
    }

    static readonly HashSet<string> StatementStart = new(StringComparer.OrdinalIgnoreCase)
    {
        "SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "DROP", "ALTER", "USE", "SET", "IF", "EXEC", "EXECUTE",
        "DECLARE", "PRINT", "TRUNCATE", "BACKUP", "RESTORE", "DBCC", "BEGIN", "COMMIT", "ROLLBACK",
    };

    /// <summary>Splits a batch at semicolons and, as T-SQL allows, where a new statement's keyword begins.</summary>
    public static List<List<Tok>> Split(List<Tok> t)
    {
        var all = new List<List<Tok>>();
        var cur = new List<Tok>();
        string head = null;
        bool values = false, set = false;
        int depth = 0;
        Tok prev = default;
        foreach (var tok in t)
        {
            if (tok.Kind == TokenKind.Space) { if (cur.Count > 0) cur.Add(tok); continue; }
            if (tok.Is("(")) depth++;
            if (tok.Is(")")) depth--;
            if (depth == 0 && tok.Is(";")) { Flush(); continue; }
            if (depth == 0 && tok.Kind == TokenKind.Word)
            {
                string w = tok.Upper;
                if (head == null) head = w;
                else if (StatementStart.Contains(w) && !prev.Is("FOR") && !(prev.Is("ON") && head is "CREATE" or "ALTER"))
                {
                    bool split;
                    if (head == "IF") { head = w; split = false; }
                    else split = w switch
                    {
                        "SELECT" => !(head == "INSERT" && !values) && !(prev.Kind == TokenKind.Word && prev.Upper is "UNION" or "ALL" or "EXCEPT" or "INTERSECT" or "AS"),
                        "SET" => !(head == "UPDATE" && !set),
                        "DROP" => head != "ALTER",
                        "EXEC" or "EXECUTE" => head != "INSERT",
                        "IF" => !(prev.Kind == TokenKind.Word && prev.Upper is "TABLE" or "DATABASE" or "VIEW" or "INDEX" or "PROCEDURE" or "SCHEMA"),
                        _ => true,
                    };
                    if (split) { Flush(); head = w; }
                    if (w == "SET") set = true;
                }
                else if (w == "VALUES") values = true;
            }
            cur.Add(tok);
            prev = tok;
        }
        Flush();
        return all;

        void Flush()
        {
            while (cur.Count > 0 && cur[^1].Kind == TokenKind.Space) cur.RemoveAt(cur.Count - 1);
            if (cur.Count > 0) all.Add(cur);
            cur = new List<Tok>();
            head = null; values = set = false; prev = default;
        }
    }

    /// <summary>Splits a script at its GO lines.</summary>
    public static string[] Batches(string script) => Regex.Split(script, @"^[ \t]*GO[ \t]*(?:\d+[ \t]*)?\r?$", RegexOptions.Multiline | RegexOptions.IgnoreCase);

    public static string Lit(string s) => "'" + s.Replace("'", "''") + "'";

    /// <summary>Where the statement that an IF guards begins, or -1.</summary>
    public static int Guarded(List<Tok> t)
    {
        int depth = 0;
        for (int i = 1; i < t.Count; i++)
        {
            if (t[i].Is("(")) depth++;
            else if (t[i].Is(")")) depth--;
            else if (depth == 0 && t[i].Kind == TokenKind.Word && StatementStart.Contains(t[i].Text)) return i;
        }
        return -1;
    }

    public static string QName(string name) => "`" + name.Replace("`", "``") + "`";
}

/// <summary>Turns one T-SQL statement into MariaDB SQL.</summary>
class Rewriter
{
    readonly List<Tok> t;
    readonly int[] match;
    readonly IDictionary<string, Param> prms;
    readonly bool ddl;
    readonly Func<string, bool> isDateColumn;
    readonly HashSet<int> insertDates = new();
    public bool NoLock, UpdLock;

    public Rewriter(List<Tok> tokens, IDictionary<string, Param> parameters, Func<string, bool> dateColumn = null)
    {
        t = tokens;
        prms = parameters;
        isDateColumn = dateColumn;
        match = new int[t.Count];
        var stack = new Stack<int>();
        for (int i = 0; i < t.Count; i++)
        {
            match[i] = -1;
            if (t[i].Is("(")) stack.Push(i);
            else if (t[i].Is(")") && stack.Count > 0) { int o = stack.Pop(); match[o] = i; match[i] = o; }
        }
        int a = Next(-1), b = Next(a);
        ddl = a >= 0 && b >= 0 && (t[a].Is("CREATE") || t[a].Is("ALTER")) && t[b].Is("TABLE");
        // INSERT [INTO] t (columns) VALUES (...)[, (...)]: the single values that go into date columns.
        int values = a >= 0 && t[a].Is("INSERT") && isDateColumn != null ? Find(a, t.Count, "VALUES") : -1, cols = values < 0 ? -1 : Prev(values);
        if (cols < 0 || !t[cols].Is(")") || match[cols] < 0) return;
        var names = Args(match[cols]);
        for (int r = Next(values); r >= 0 && t[r].Is("(") && match[r] > r; r = Next(match[r]) is var c and >= 0 && t[c].Is(",") ? Next(c) : -1)
        {
            var vals = Args(r);
            for (int k = 0; k < vals.Count && k < names.Count; k++)
            {
                int v = Next(vals[k].Item1 - 1);
                if (v >= 0 && Next(v) == vals[k].Item2 && isDateColumn(t[Prev(names[k].Item2)].Text)) insertDates.Add(v);
            }
        }
    }

    public string Sql()
    {
        int a = Next(-1);
        if (a >= 0 && t[a].Is("UPDATE"))
        {
            // UPDATE target SET ... FROM source [WHERE ...] becomes UPDATE target, source SET ... WHERE ...
            int set = Find(a, t.Count, "SET"), from = set < 0 ? -1 : Find(set, t.Count, "FROM");
            if (from >= 0)
            {
                int where = Find(from, t.Count, "WHERE");
                int end = where < 0 ? t.Count : where;
                string target = Emit(a + 1, set).Trim();
                string last = t[Prev(set)].Text;
                bool inSource = false;
                for (int i = from + 1; i < end; i = Skip(i) + 1)
                    if ((t[i].Kind == TokenKind.Word || t[i].Kind == TokenKind.Ident) && string.Equals(t[i].Text, last, StringComparison.OrdinalIgnoreCase)
                        && !t[Prev(i)].Is(".") && !(Next(i) >= 0 && t[Next(i)].Is("."))) inSource = true;
                return "UPDATE " + (inSource ? "" : target + ", ") + Emit(from + 1, end).Trim() + " SET " + Emit(set + 1, from).Trim() + " " + Emit(end, t.Count);
            }
        }
        return Emit(0, t.Count).Trim();
    }

    int Next(int i) { for (i++; i < t.Count; i++) if (t[i].Kind != TokenKind.Space) return i; return -1; }
    int Prev(int i) { for (i--; i >= 0; i--) if (t[i].Kind != TokenKind.Space) return i; return -1; }
    int Skip(int i) => t[i].Is("(") && match[i] > i ? match[i] : i;

    // The first depth-0 occurrence of a keyword after position from and before to.
    int Find(int from, int to, string word)
    {
        for (int i = from + 1; i < to; i = Skip(i) + 1) if (t[i].Kind == TokenKind.Word && t[i].Is(word)) return i;
        return -1;
    }

    List<(int, int)> Args(int open)
    {
        var list = new List<(int, int)>();
        int start = open + 1, close = match[open];
        for (int i = start; i < close; i = Skip(i) + 1)
            if (t[i].Is(",")) { list.Add((start, i)); start = i + 1; }
        list.Add((start, close));
        return list;
    }

    string Emit((int, int) r) => Emit(r.Item1, r.Item2).Trim();

    string Text((int, int) r)
    {
        var sb = new StringBuilder();
        for (int i = r.Item1; i < r.Item2; i++) sb.Append(t[i].Text);
        return sb.ToString().Trim();
    }

    static readonly HashSet<string> Hints = new(StringComparer.OrdinalIgnoreCase)
    {
        "NOLOCK", "UPDLOCK", "ROWLOCK", "HOLDLOCK", "READPAST", "TABLOCK", "TABLOCKX", "XLOCK", "PAGLOCK", "NOWAIT",
        "READUNCOMMITTED", "READCOMMITTED", "REPEATABLEREAD", "SERIALIZABLE", "INDEX", "PAD_INDEX", "FILLFACTOR",
        "IGNORE_DUP_KEY", "STATISTICS_NORECOMPUTE", "ALLOW_ROW_LOCKS", "ALLOW_PAGE_LOCKS", "DATA_COMPRESSION",
    };

    static readonly HashSet<string> TextFunctions = new(StringComparer.OrdinalIgnoreCase)
    {
        "RTRIM", "LTRIM", "UPPER", "LOWER", "LEFT", "RIGHT", "SUBSTRING", "REPLACE", "CHAR", "NCHAR",
    };

    string Emit(int from, int to)
    {
        var sb = new StringBuilder();
        string limit = null;
        for (int i = from; i < to; i++)
        {
            var tok = t[i];
            int nx = Next(i);
            bool call = nx >= 0 && nx < to && t[nx].Is("(") && match[nx] > nx;
            string u = tok.Upper;
            switch (tok.Kind)
            {
                case TokenKind.Space: sb.Append(' '); continue;
                case TokenKind.Str: sb.Append(Str(tok.Text, i)); continue;
                case TokenKind.Ident:
                    if (u == "DBO" && nx >= 0 && t[nx].Is(".")) { i = nx; continue; }
                    sb.Append(TSql.QName(tok.Text)); continue;
                case TokenKind.Op:
                    if (tok.Is("(") && match[i] > i) { sb.Append('(').Append(Emit(i + 1, match[i])).Append(')'); i = match[i]; continue; }
                    if (tok.Is(".") && nx == i + 1 && t[nx].Is(".")) { sb.Append('.'); i = nx; continue; }
                    if (tok.Is("+")) { sb.Append(IsText(Prev(i), true) || IsText(nx, false) ? "||" : "+"); continue; }
                    sb.Append(tok.Text); continue;
                case TokenKind.Num: sb.Append(tok.Text); continue;
            }
            // Words.
            if (u.StartsWith('@') && !u.StartsWith("@@") && prms != null && prms.TryGetValue(u, out var p)) { sb.Append(p.IsText ? Str(p.Literal[1..^1].Replace("''", "'"), i) : p.Literal); continue; }
            if (u == "DBO" && nx >= 0 && t[nx].Is(".")) { i = nx; continue; }
            if (u == "TOP" && Prev(i) >= 0 && t[Prev(i)].Upper is "SELECT" or "DISTINCT" && nx >= 0 && (t[nx].Kind == TokenKind.Num || t[nx].Is("(")))
            {
                limit = t[nx].Is("(") ? Emit(nx + 1, match[nx]) : t[nx].Text;
                i = Skip(nx);
                continue;
            }
            if (call)
            {
                int close = match[nx];
                var a = Args(nx);
                // IDENTITY(seed, step) becomes a bare AUTO_INCREMENT, so the seed and step are
                // lost, unlike SQL Server, which starts at the seed and adds the step. OBJECT_ID
                // and DB_ID give 1 if the table or database exists and NULL if not, unlike SQL
                // Server, which returns the object's or database's id number. OBJECT_ID also
                // ignores its type argument. ISNULL becomes IFNULL, which keeps the wider type of
                // its two arguments, unlike SQL Server's ISNULL, which converts the replacement to
                // the type of the first argument.
                string r = u switch
                {
                    "GETDATE" or "SYSDATETIME" => "NOW()",
                    "ISNULL" when a.Count == 2 => $"IFNULL({Emit(a[0])}, {Emit(a[1])})",
                    "LEN" => $"CHAR_LENGTH(RTRIM({Emit(a[0])}))",
                    "CHAR" or "NCHAR" when !ddl && a.Count == 1 => $"CHAR({Emit(a[0])} USING {(u == "CHAR" ? "utf8mb4" : "ucs2")})",
                    "CONVERT" when a.Count >= 2 => Convert(a[0], Emit(a[1]), a.Count > 2 ? Text(a[2]) : null),
                    "CAST" => Cast(a[0]),
                    "FORMAT" when a.Count == 2 && t[Next(a[1].Item1 - 1)].Kind == TokenKind.Str => Format(Emit(a[0]), t[Next(a[1].Item1 - 1)].Text),
                    "DB_ID" => $"(SELECT 1 FROM information_schema.SCHEMATA WHERE SCHEMA_NAME = {Emit(a[0])})",
                    "OBJECT_ID" => $"(SELECT 1 FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = {TSql.Lit(t[Next(nx)].Text.Split('.')[^1].Trim('[', ']'))})",
                    "IDENTITY" when ddl => " AUTO_INCREMENT",
                    "WITH" when Hints.Contains(t[Next(nx)].Text) => Hint(nx),
                    "VARCHAR" or "NVARCHAR" when ddl && t[Next(nx)].Is("MAX") => "LONGTEXT",
                    "VARBINARY" when ddl && t[Next(nx)].Is("MAX") => "LONGBLOB",
                    "FLOAT" or "DATETIME2" when ddl => u == "FLOAT" ? "DOUBLE" : "DATETIME(6)",
                    _ => null,
                };
                if (r != null) { sb.Append(r); i = close; continue; }
            }
            if (ddl)
            {
                string r = u switch
                {
                    "NVARCHAR" => "VARCHAR", "NCHAR" => "CHAR", "NTEXT" => "LONGTEXT", "FLOAT" => "DOUBLE",
                    "DATETIME2" => "DATETIME(6)", "SMALLDATETIME" => "DATETIME", "MONEY" => "DECIMAL(19,4)",
                    "SMALLMONEY" => "DECIMAL(10,4)", "UNIQUEIDENTIFIER" => "CHAR(36)", "IMAGE" => "LONGBLOB",
                    "CLUSTERED" or "NONCLUSTERED" => "",
                    _ => null,
                };
                if ((u == "ON" || u == "TEXTIMAGE_ON") && nx >= 0 && t[nx].Text.Equals("PRIMARY", StringComparison.OrdinalIgnoreCase)) { i = nx; continue; }
                if (r != null) { sb.Append(r); continue; }
            }
            sb.Append(tok.Text);
        }
        if (limit != null) sb.Append(" LIMIT ").Append(limit);
        return sb.ToString();
    }

    // Drops a table hint, noting NOLOCK and UPDLOCK for the caller.
    string Hint(int open)
    {
        // Only NOLOCK or READUNCOMMITTED and UPDLOCK or XLOCK are recorded. HOLDLOCK,
        // SERIALIZABLE, TABLOCK, ROWLOCK and the other hints are dropped and have no effect,
        // unlike SQL Server, where HOLDLOCK, for example, keeps shared locks until the transaction
        // ends.
        for (int i = open + 1; i < match[open]; i++)
        {
            if (t[i].Is("NOLOCK") || t[i].Is("READUNCOMMITTED")) NoLock = true;
            if (t[i].Is("UPDLOCK") || t[i].Is("XLOCK")) UpdLock = true;
        }
        return "";
    }

    // Whether the operand on one side of a + is text, so that the + joins strings.
    bool IsText(int i, bool left)
    {
        if (i < 0) return false;
        if (t[i].Kind == TokenKind.Str) return true;
        if (t[i].Kind == TokenKind.Word && t[i].Text.StartsWith('@') && prms != null && prms.TryGetValue(t[i].Upper, out var p)) return p.IsText;
        int fn = i;
        if (left && t[i].Is(")") && match[i] >= 0) fn = Prev(match[i]);
        else if (left || Next(i) < 0 || !t[Next(i)].Is("(")) return false;
        if (fn < 0 || t[fn].Kind != TokenKind.Word) return false;
        if (TextFunctions.Contains(t[fn].Text)) return true;
        int open = Next(fn);
        if (t[fn].Is("CONVERT")) return IsTextType(Next(open));
        if (t[fn].Is("CAST")) { int asKw = Find(open, match[open], "AS"); return asKw >= 0 && IsTextType(Next(asKw)); }
        return false;
    }

    bool IsTextType(int i) => i >= 0 && t[i].Upper is "CHAR" or "VARCHAR" or "NCHAR" or "NVARCHAR";

    string Cast((int, int) r)
    {
        int asKw = Find(r.Item1 - 1, r.Item2, "AS");
        return asKw < 0 ? "CAST(" + Emit(r) + ")" : Convert((asKw + 1, r.Item2), Emit(r.Item1, asKw).Trim(), null);
    }

    static readonly Dictionary<int, string> Styles = new()
    {
        [1] = "%m/%d/%y", [101] = "%m/%d/%Y", [2] = "%y.%m.%d", [102] = "%Y.%m.%d", [3] = "%d/%m/%y", [103] = "%d/%m/%Y",
        [4] = "%d.%m.%y", [104] = "%d.%m.%Y", [5] = "%d-%m-%y", [105] = "%d-%m-%Y", [8] = "%H:%i:%s", [108] = "%H:%i:%s",
        [10] = "%m-%d-%y", [110] = "%m-%d-%Y", [11] = "%y/%m/%d", [111] = "%Y/%m/%d", [12] = "%y%m%d", [112] = "%Y%m%d",
        [20] = "%Y-%m-%d %H:%i:%s", [120] = "%Y-%m-%d %H:%i:%s", [23] = "%Y-%m-%d", [126] = "%Y-%m-%dT%H:%i:%s",
    };

    // CONVERT(type, expr[, style]) and CAST(expr AS type).
    string Convert((int, int) type, string e, string style)
    {
        int ti = Next(type.Item1 - 1);
        string name = t[ti].Upper;
        int open = Next(ti);
        var size = open >= 0 && open < type.Item2 && t[open].Is("(") ? Args(open).Select(Text).ToList() : new List<string>();
        string fmt = style != null && Styles.TryGetValue(int.Parse(style, CultureInfo.InvariantCulture), out var f) ? f : null;
        string text = fmt != null ? $"DATE_FORMAT({e}, '{fmt}')" : e;
        bool max = size.Count == 1 && size[0].Equals("MAX", StringComparison.OrdinalIgnoreCase);
        // BIT is cast as SIGNED like the integer types, so CONVERT(bit, 5) gives 5 here, unlike
        // SQL Server, which turns any nonzero value into 1.
        return name switch
        {
            "CHAR" or "NCHAR" => $"RPAD({text}, {(size.Count == 1 ? size[0] : "30")}, ' ')",
            "VARCHAR" or "NVARCHAR" => size.Count == 1 && !max ? $"CAST({text} AS CHAR({size[0]}))" : $"CAST({text} AS CHAR{(max ? "" : "(30)")})",
            "INT" or "BIGINT" or "SMALLINT" or "TINYINT" or "BIT" => $"CAST({e} AS SIGNED)",
            "DECIMAL" or "NUMERIC" => $"CAST({e} AS DECIMAL({(size.Count > 0 ? string.Join(",", size) : "18,0")}))",
            "FLOAT" or "REAL" => $"CAST({e} AS DOUBLE)",
            "DATETIME" or "SMALLDATETIME" or "DATETIME2" => fmt != null ? $"STR_TO_DATE({e}, '{fmt}')" : $"CAST({e} AS DATETIME)",
            "DATE" => fmt != null ? $"DATE(STR_TO_DATE({e}, '{fmt}'))" : $"CAST({e} AS DATE)",
            _ => $"CAST({e} AS {Emit(type)})",
        };
    }

    // FORMAT(value, '.NET pattern') for the number patterns (#,##0.00) and plain date patterns.
    static string Format(string e, string pattern)
    {
        if (Regex.IsMatch(pattern, "[yMdHhms]"))
        {
            var sb = new StringBuilder();
            foreach (Match m in Regex.Matches(pattern, "yyyy|yy|MM|dd|HH|hh|mm|ss|."))
                sb.Append(m.Value switch { "yyyy" => "%Y", "yy" => "%y", "MM" => "%m", "dd" => "%d", "HH" => "%H", "hh" => "%h", "mm" => "%i", "ss" => "%s", "%" => "%%", var c => c });
            return $"DATE_FORMAT({e}, {TSql.Lit(sb.ToString())})";
        }
        int dot = pattern.IndexOf('.');
        int digits = dot < 0 ? 0 : pattern.Length - dot - 1;
        return pattern.Contains(',') ? $"FORMAT({e}, {digits})" : $"CONCAT(CAST({e} AS DECIMAL(38,{digits})))";
    }

    // Text at token i, as the ISO date SQL Server would read it where it meets a date column.
    string Str(string s, int i)
    {
        string date = DateLiteral(s);
        return TSql.Lit(date != s && (DateColumn(Prev(i)) || insertDates.Contains(i)) ? date : s);
    }

    // Whether a literal follows "datetime column =" (or <, >, ...), so that SQL Server would read it as a date.
    bool DateColumn(int op)
    {
        int col = op < 0 ? -1 : Prev(op);
        return col >= 0 && isDateColumn != null && t[op].Kind == TokenKind.Op && t[op].Text is "=" or "<" or ">" or "<=" or ">=" or "<>" or "!="
            && (t[col].Kind == TokenKind.Word || t[col].Kind == TokenKind.Ident) && isDateColumn(t[col].Text);
    }

    // A date written M/d/yyyy [h:mm[:ss] [AM|PM]], as SQL Server reads it, becomes yyyy-MM-dd HH:mm:ss.
    static string DateLiteral(string s)
    {
        if (s.Length < 8 || s.Length > 25 || !char.IsDigit(s[0])) return s;
        var m = Regex.Match(s, @"^(\d{1,2})/(\d{1,2})/(\d{4})(?: +(\d{1,2}):(\d{2})(?::(\d{2}))?(?: *([AaPp])[Mm])?)?$");
        if (!m.Success) return s;
        int h = m.Groups[4].Success ? int.Parse(m.Groups[4].Value) : 0;
        if (m.Groups[7].Success) h = h % 12 + (char.ToUpperInvariant(m.Groups[7].Value[0]) == 'P' ? 12 : 0);
        return $"{m.Groups[3].Value}-{m.Groups[1].Value.PadLeft(2, '0')}-{m.Groups[2].Value.PadLeft(2, '0')} {h:00}:{(m.Groups[5].Success ? m.Groups[5].Value : "00")}:{(m.Groups[6].Success ? m.Groups[6].Value : "00")}";
    }
}
