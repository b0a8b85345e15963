// SQL Server stand-in: rewrites the T-SQL that the suite and LINQ to SQL send into MariaDB SQL
// (run with sql_mode MSSQL). Only what reaches it is rewritten.
using System.Globalization;
using System.Text;
using System.Text.RegularExpressions;

namespace SqlServerStandIn;

enum TokenType { Space, Word, Quoted, String, Number, Variable, Punct }

sealed record Token(TokenType Type, string Text)
{
    public bool Is(string word) => (Type == TokenType.Word || Type == TokenType.Variable) && Text.Equals(word, StringComparison.OrdinalIgnoreCase);
    public bool IsPunct(string p) => Type == TokenType.Punct && Text == p;
}

enum StatementKind { Sql, Ignore, Begin, Commit, Rollback }

sealed class Rewritten
{
    public StatementKind Kind = StatementKind.Sql;
    public string Text;
    public bool IsSelect, BigIntWanted;
    public ushort CurCmd;
}

static class SqlRewriter
{
    static readonly Regex IgnoredSet = new(@"^SET\s+(NOCOUNT|ANSI_\w+|QUOTED_IDENTIFIER|ARITHABORT|CONCAT_NULL_YIELDS_NULL|NUMERIC_ROUNDABORT|TEXTSIZE|NO_BROWSETABLE|FMTONLY|TRANSACTION\s+ISOLATION|IMPLICIT_TRANSACTIONS|DATEFORMAT|DATEFIRST|LANGUAGE|XACT_ABORT|LOCK_TIMEOUT|DEADLOCK_PRIORITY|CURSOR_CLOSE_ON_COMMIT|IDENTITY_INSERT)\b", RegexOptions.IgnoreCase);

    public static List<Token> Lex(string sql)
    {
        var tokens = new List<Token>();
        int i = 0;
        while (i < sql.Length)
        {
            char c = sql[i];
            int start = i;
            if (char.IsWhiteSpace(c))
            {
                while (i < sql.Length && char.IsWhiteSpace(sql[i])) i++;
                tokens.Add(new Token(TokenType.Space, sql[start..i]));
            }
            else if (c == '-' && i + 1 < sql.Length && sql[i + 1] == '-')
            {
                while (i < sql.Length && sql[i] != '\n') i++;
                tokens.Add(new Token(TokenType.Space, "\n"));
            }
            else if (c == '/' && i + 1 < sql.Length && sql[i + 1] == '*')
            {
                int end = sql.IndexOf("*/", i + 2, StringComparison.Ordinal);
                i = end < 0 ? sql.Length : end + 2;
                tokens.Add(new Token(TokenType.Space, " "));
            }
            else if (c == '\'' || ((c == 'N' || c == 'n') && i + 1 < sql.Length && sql[i + 1] == '\''))
            {
                if (c != '\'') i++;
                var sb = new StringBuilder();
                i++;
                while (i < sql.Length)
                {
                    if (sql[i] == '\'')
                    {
                        if (i + 1 < sql.Length && sql[i + 1] == '\'') { sb.Append('\''); i += 2; continue; }
                        i++; break;
                    }
                    sb.Append(sql[i++]);
                }
                tokens.Add(new Token(TokenType.String, sb.ToString()));
            }
            else if (c == '[' || c == '"')
            {
                char close = c == '[' ? ']' : '"';
                var sb = new StringBuilder();
                i++;
                while (i < sql.Length)
                {
                    if (sql[i] == close)
                    {
                        if (i + 1 < sql.Length && sql[i + 1] == close) { sb.Append(close); i += 2; continue; }
                        i++; break;
                    }
                    sb.Append(sql[i++]);
                }
                tokens.Add(new Token(TokenType.Quoted, sb.ToString()));
            }
            else if (c == '@' || char.IsLetter(c) || c == '_' || c == '#')
            {
                i++;
                while (i < sql.Length && (char.IsLetterOrDigit(sql[i]) || sql[i] == '_' || sql[i] == '@' || sql[i] == '#' || sql[i] == '$')) i++;
                tokens.Add(new Token(c == '@' ? TokenType.Variable : TokenType.Word, sql[start..i]));
            }
            else if (char.IsDigit(c) || (c == '.' && i + 1 < sql.Length && char.IsDigit(sql[i + 1])))
            {
                i++;
                while (i < sql.Length && (char.IsLetterOrDigit(sql[i]) || sql[i] == '.')) i++;
                tokens.Add(new Token(TokenType.Number, sql[start..i]));
            }
            else
            {
                string two = i + 1 < sql.Length ? sql.Substring(i, 2) : "";
                i += two is "<>" or "!=" or "<=" or ">=" or "!<" or "!>" ? 2 : 1;
                tokens.Add(new Token(TokenType.Punct, sql[start..i]));
            }
        }
        return tokens;
    }

    /// <summary>Splits a batch into statements: at semicolons and at blank lines outside parentheses.</summary>
    public static List<List<Token>> Split(string sql)
    {
        var result = new List<List<Token>>();
        var current = new List<Token>();
        int depth = 0;
        void Flush()
        {
            if (current.Any(t => t.Type != TokenType.Space)) result.Add(current);
            current = new List<Token>();
        }
        foreach (var t in Lex(sql))
        {
            if (t.IsPunct("(")) depth++;
            else if (t.IsPunct(")")) depth--;
            if (depth <= 0 && t.IsPunct(";")) { Flush(); continue; }
            if (depth <= 0 && t.Type == TokenType.Space && t.Text.Count(ch => ch == '\n') >= 2 && IsComplete(current)) { Flush(); continue; }
            current.Add(t);
        }
        Flush();
        return result;
    }

    // a blank line ends a statement unless the statement is still open (ends with an operator or keyword that needs more)
    static bool IsComplete(List<Token> current)
    {
        var last = current.LastOrDefault(t => t.Type != TokenType.Space);
        if (last == null) return false;
        if (last.Type == TokenType.Punct && last.Text != ")") return false;
        return !(last.Is("AND") || last.Is("OR") || last.Is("WHERE") || last.Is("FROM") || last.Is("SELECT") || last.Is("SET") || last.Is("ON") || last.Is("JOIN") || last.Is("BY") || last.Is("VALUES"));
    }

    public static Rewritten Rewrite(List<Token> statement, Session session, ICollection<string> stringParameters)
    {
        var result = new Rewritten();
        var words = statement.Where(t => t.Type != TokenType.Space).ToList();
        string head = string.Join(" ", words.Take(4).Select(t => t.Text.ToUpperInvariant()));
        if (IgnoredSet.IsMatch(head) || head.StartsWith("USE ")) { result.Kind = StatementKind.Ignore; return result; }
        if (Regex.IsMatch(head, @"^BEGIN\s+(TRAN|TRANSACTION)\b")) { result.Kind = StatementKind.Begin; return result; }
        if (Regex.IsMatch(head, @"^COMMIT\b")) { result.Kind = StatementKind.Commit; return result; }
        if (Regex.IsMatch(head, @"^ROLLBACK\b")) { result.Kind = StatementKind.Rollback; return result; }
        result.IsSelect = words[0].Is("SELECT") || words[0].Is("WITH") || words[0].Is("(");
        result.CurCmd = words[0].Is("INSERT") ? (ushort)0xC3 : words[0].Is("DELETE") ? (ushort)0xC4 : words[0].Is("UPDATE") ? (ushort)0xC5 : (ushort)0xC1;
        // a computed integer column is sent as bigint only when the select list asks for one
        int depth = 0;
        foreach (var t in statement)
        {
            if (t.IsPunct("(")) depth++;
            else if (t.IsPunct(")")) depth--;
            else if (depth == 0 && t.Is("FROM")) break;
            result.BigIntWanted |= t.Is("BigInt") || t.Is("COUNT_BIG");
        }
        statement = AliasAssignments(statement);
        statement = Concatenations(statement, stringParameters);
        var sb = new StringBuilder();
        Emit(sb, statement, 0, statement.Count, session);
        result.Text = sb.ToString();
        return result;
    }

    // index of the token after the parenthesis group opening at i
    static int Close(List<Token> t, int i, int end)
    {
        int depth = 0;
        for (; i < end; i++)
        {
            if (t[i].IsPunct("(")) depth++;
            else if (t[i].IsPunct(")") && --depth == 0) return i + 1;
        }
        return end;
    }

    static int Previous(List<Token> t, int i)
    {
        while (i >= 0 && t[i].Type == TokenType.Space) i--;
        return i;
    }

    // whether the SELECT that the TOP at i belongs to stands in IN ( ... )
    static bool InSubquery(List<Token> t, int i)
    {
        int select = Previous(t, i - 1), open = Previous(t, select - 1), keyword = Previous(t, open - 1);
        return select >= 0 && t[select].Is("SELECT") && open >= 0 && t[open].IsPunct("(") && keyword >= 0 && t[keyword].Is("IN");
    }

    static int Next(List<Token> t, int i, int end)
    {
        while (i < end && t[i].Type == TokenType.Space) i++;
        return i;
    }

    // splits the content of the parenthesis group opening at open into its top-level comma-separated ranges
    static List<(int from, int to)> Arguments(List<Token> t, int open, int close)
    {
        var list = new List<(int, int)>();
        int depth = 0, from = open + 1;
        for (int i = open + 1; i < close - 1; i++)
        {
            if (t[i].IsPunct("(")) depth++;
            else if (t[i].IsPunct(")")) depth--;
            else if (depth == 0 && t[i].IsPunct(",")) { list.Add((from, i)); from = i + 1; }
        }
        list.Add((from, close - 1));
        return list;
    }

    static void Emit(StringBuilder sb, List<Token> t, int from, int to, Session session)
    {
        for (int i = from; i < to; i++)
        {
            var tok = t[i];
            int next = Next(t, i + 1, to);
            bool call = next < to && t[next].IsPunct("(");
            if (tok.Is("TOP") && next < to)
            {
                // TOP n / TOP (n) -> LIMIT n at the end of this SELECT
                int after = t[next].IsPunct("(") ? Close(t, next, to) : next + 1;
                var limit = new StringBuilder();
                Emit(limit, t, next, after, session);
                int end = after, depth = 0;
                for (; end < to; end++)
                {
                    if (t[end].IsPunct("(")) depth++;
                    else if (t[end].IsPunct(")") && --depth < 0) break;
                }
                // MariaDB refuses LIMIT in an IN (...) subquery, so a nested SELECT TOP reads
                // from a derived table: SELECT * FROM (SELECT ... LIMIT n) AS _top
                bool nested = end < to && InSubquery(t, i);
                if (nested) sb.Append(" * FROM (SELECT ");
                Emit(sb, t, after, end, session);
                sb.Append(" LIMIT ").Append(limit.ToString().Trim('(', ')', ' ')).Append(' ');
                if (nested) sb.Append(") AS _top ");
                i = end - 1;
                continue;
            }
            switch (tok.Type)
            {
                case TokenType.String:
                    sb.Append('\'').Append(tok.Text.Replace("\\", "\\\\").Replace("'", "''")).Append('\'');
                    continue;
                case TokenType.Quoted:
                case TokenType.Word when !call:
                    // dbo.X / [dbo].[X] -> X
                    if (tok.Text.Equals("dbo", StringComparison.OrdinalIgnoreCase) && next < to && t[next].IsPunct(".")) { i = next; continue; }
                    if (tok.Type == TokenType.Quoted) { sb.Append('`').Append(tok.Text.Replace("`", "``")).Append('`'); continue; }
                    break;
                case TokenType.Variable:
                    if (tok.Is("@@IDENTITY")) { sb.Append(session.LastIdentity?.ToString(CultureInfo.InvariantCulture) ?? "NULL"); continue; }
                    if (tok.Is("@@ROWCOUNT")) { sb.Append(session.RowCount.ToString(CultureInfo.InvariantCulture)); continue; }
                    if (tok.Is("@@TRANCOUNT")) { sb.Append(session.InTransaction ? "1" : "0"); continue; }
                    break;
                case TokenType.Word when call:
                {
                    int close = Close(t, next, to);
                    var args = Arguments(t, next, close);
                    string name = tok.Text.ToUpperInvariant();
                    switch (name)
                    {
                        case "SCOPE_IDENTITY":
                            sb.Append(session.LastIdentity?.ToString(CultureInfo.InvariantCulture) ?? "NULL"); i = close - 1; continue;
                        case "GETDATE": sb.Append("NOW(3)"); i = close - 1; continue;
                        case "GETUTCDATE": sb.Append("UTC_TIMESTAMP()"); i = close - 1; continue;
                        case "NEWID": sb.Append("UUID()"); i = close - 1; continue;
                        case "IDENT_CURRENT":
                            sb.Append("(SELECT AUTO_INCREMENT - 1 FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = ");
                            Emit(sb, t, args[0].from, args[0].to, session);
                            sb.Append(')'); i = close - 1; continue;
                        case "ISNULL": sb.Append("IFNULL"); continue;
                        case "DATEADD" when args.Count == 3:
                        {
                            string part = DatePart(t, args[0]);
                            sb.Append("DATE_ADD(");
                            Emit(sb, t, args[2].from, args[2].to, session);
                            sb.Append(", INTERVAL (");
                            Emit(sb, t, args[1].from, args[1].to, session);
                            sb.Append(part == "MILLISECOND" ? ") * 1000 MICROSECOND)" : ") " + part + ")");
                            i = close - 1; continue;
                        }
                        case "DATEDIFF" when args.Count == 3:
                            sb.Append("TIMESTAMPDIFF(").Append(DatePart(t, args[0])).Append(", ");
                            Emit(sb, t, args[1].from, args[1].to, session);
                            sb.Append(", ");
                            Emit(sb, t, args[2].from, args[2].to, session);
                            sb.Append(')');
                            i = close - 1; continue;
                        case "DATEPART" when args.Count == 2:
                            sb.Append("EXTRACT(").Append(DatePart(t, args[0])).Append(" FROM ");
                            Emit(sb, t, args[1].from, args[1].to, session);
                            sb.Append(')');
                            i = close - 1; continue;
                        case "LEN": sb.Append("CHAR_LENGTH"); continue;
                        case "COUNT_BIG": sb.Append("COUNT"); continue;
                        case "REPLICATE": sb.Append("REPEAT"); continue;
                        case "IDENTITY": sb.Append("AUTO_INCREMENT"); i = close - 1; continue;
                        case "DATALENGTH": sb.Append("LENGTH"); continue;
                        case "CHARINDEX": sb.Append("LOCATE"); continue;
                        case "CONVERT" when args.Count >= 2:
                            sb.Append("CAST(");
                            Emit(sb, t, args[1].from, args[1].to, session);
                            sb.Append(" AS ").Append(MapType(t, args[0].from, args[0].to)).Append(')');
                            i = close - 1; continue;
                        case "CAST":
                        {
                            int asAt = -1, depth = 0;
                            for (int k = next + 1; k < close - 1; k++)
                            {
                                if (t[k].IsPunct("(")) depth++;
                                else if (t[k].IsPunct(")")) depth--;
                                else if (depth == 0 && t[k].Is("AS")) asAt = k;
                            }
                            if (asAt < 0) break;
                            sb.Append("CAST(");
                            Emit(sb, t, next + 1, asAt, session);
                            sb.Append(" AS ").Append(MapType(t, asAt + 1, close - 1)).Append(')');
                            i = close - 1; continue;
                        }
                    }
                    if (tok.Is("WITH") && args.All(a => Enumerable.Range(a.from, a.to - a.from).All(k => t[k].Type == TokenType.Space || t[k].Is("NOLOCK") || t[k].Is("ROWLOCK") || t[k].Is("UPDLOCK") || t[k].Is("READPAST") || t[k].Is("HOLDLOCK"))))
                    {
                        i = close - 1; continue; // table hints
                    }
                    break;
                }
            }
            sb.Append(tok.Text);
        }
    }

    static readonly HashSet<string> StringFunctions = new(StringComparer.OrdinalIgnoreCase)
        { "UPPER", "LOWER", "LTRIM", "RTRIM", "SUBSTRING", "REPLACE", "LEFT", "RIGHT", "REVERSE", "STUFF", "SPACE", "REPLICATE", "CHAR", "NCHAR" };

    static readonly HashSet<string> Keywords = new(StringComparer.OrdinalIgnoreCase)
        { "SELECT", "WHERE", "AND", "OR", "NOT", "ON", "IN", "LIKE", "THEN", "ELSE", "WHEN", "CASE", "SET", "VALUES", "AS", "BY", "FROM", "IS", "EXISTS", "BETWEEN", "RETURN" };

    // T-SQL's + joins strings too: a + chain with a string literal, string parameter or string
    // function among its operands becomes CONCAT(...)
    // SELECT name = expr, ... (T-SQL column alias) -> SELECT expr AS name, ... in the select list
    // of a statement that begins with SELECT (SqlDataLayerBase.FindNextId sends one).
    static List<Token> AliasAssignments(List<Token> t)
    {
        int i = Next(t, 0, t.Count);
        if (i >= t.Count || !t[i].Is("SELECT")) return t;
        var result = new List<Token>(t.GetRange(0, i + 1));
        int item = i + 1, depth = 0;
        for (int k = i + 1; k <= t.Count; k++)
        {
            bool end = k == t.Count;
            if (!end)
            {
                if (t[k].IsPunct("(")) depth++;
                else if (t[k].IsPunct(")")) depth--;
                if (depth != 0 || !(t[k].IsPunct(",") || t[k].Is("FROM"))) continue;
            }
            int name = Next(t, item, k);
            int eq = name < k ? Next(t, name + 1, k) : k;
            if (eq < k && (t[name].Type == TokenType.Word || t[name].Type == TokenType.Quoted) && t[eq].IsPunct("="))
            {
                result.Add(new Token(TokenType.Space, " "));
                result.AddRange(t.GetRange(eq + 1, k - eq - 1));
                result.AddRange(new[] { new Token(TokenType.Space, " "), new Token(TokenType.Word, "AS"), new Token(TokenType.Space, " "), t[name], new Token(TokenType.Space, " ") });
            }
            else result.AddRange(t.GetRange(item, k - item));
            if (end || t[k].Is("FROM")) { result.AddRange(t.Skip(k)); return result; }
            result.Add(t[k]);
            item = k + 1;
        }
        return result;
    }

    static List<Token> Concatenations(List<Token> t, ICollection<string> stringParameters)
    {
        for (int i = 0; i < t.Count; i++)
        {
            if (!t[i].IsPunct("+")) continue;
            int start = OperandStart(t, Prev(t, i - 1));
            var operands = new List<(int from, int to)> { (start, Prev(t, i - 1) + 1) };
            int plus = i;
            while (true)
            {
                int from = Next(t, plus + 1, t.Count);
                if (from >= t.Count) break;
                int to = OperandEnd(t, from);
                operands.Add((from, to));
                plus = Next(t, to, t.Count);
                if (plus >= t.Count || !t[plus].IsPunct("+")) break;
            }
            if (start < 0 || operands.Count < 2 || !operands.Any(o => IsString(t, o, stringParameters))) continue;
            var replaced = new List<Token> { new(TokenType.Word, "CONCAT"), new(TokenType.Punct, "(") };
            for (int k = 0; k < operands.Count; k++)
            {
                if (k > 0) replaced.Add(new Token(TokenType.Punct, ","));
                replaced.AddRange(t.GetRange(operands[k].from, operands[k].to - operands[k].from));
            }
            replaced.Add(new Token(TokenType.Punct, ")"));
            int end = operands[^1].to;
            t = t.Take(start).Concat(replaced).Concat(t.Skip(end)).ToList();
            i = start + replaced.Count - 1;
        }
        return t;
    }

    static int Prev(List<Token> t, int i)
    {
        while (i >= 0 && t[i].Type == TokenType.Space) i--;
        return i;
    }

    static int OperandStart(List<Token> t, int j)
    {
        if (j < 0) return -1;
        if (t[j].IsPunct(")"))
        {
            int depth = 0;
            for (; j >= 0; j--)
            {
                if (t[j].IsPunct(")")) depth++;
                else if (t[j].IsPunct("(") && --depth == 0) break;
            }
            int name = Prev(t, j - 1);
            return name >= 0 && t[name].Type == TokenType.Word && !Keywords.Contains(t[name].Text) ? name : j;
        }
        if (t[j].Type == TokenType.Word || t[j].Type == TokenType.Quoted)
        {
            while (true)
            {
                int dot = Prev(t, j - 1);
                if (dot < 0 || !t[dot].IsPunct(".")) break;
                int before = Prev(t, dot - 1);
                if (before < 0 || (t[before].Type != TokenType.Word && t[before].Type != TokenType.Quoted)) break;
                j = before;
            }
            return Keywords.Contains(t[j].Text) && t[j].Type == TokenType.Word ? -1 : j;
        }
        return t[j].Type == TokenType.Punct ? -1 : j;
    }

    static int OperandEnd(List<Token> t, int k)
    {
        if (t[k].IsPunct("(")) return Close(t, k, t.Count);
        if (t[k].Type == TokenType.Word || t[k].Type == TokenType.Quoted)
        {
            int end = k + 1;
            while (true)
            {
                int dot = Next(t, end, t.Count);
                if (dot >= t.Count || !t[dot].IsPunct(".")) break;
                int after = Next(t, dot + 1, t.Count);
                if (after >= t.Count) break;
                end = after + 1;
            }
            int open = Next(t, end, t.Count);
            return open < t.Count && t[open].IsPunct("(") ? Close(t, open, t.Count) : end;
        }
        return k + 1;
    }

    static bool IsString(List<Token> t, (int from, int to) operand, ICollection<string> stringParameters)
    {
        var first = t[operand.from];
        if (first.Type == TokenType.String) return operand.to - operand.from == 1;
        if (first.Type == TokenType.Variable) return operand.to - operand.from == 1 && stringParameters.Contains(first.Text);
        if (first.Type != TokenType.Word) return false;
        if (StringFunctions.Contains(first.Text)) return true;
        var rest = t.GetRange(operand.from, operand.to - operand.from);
        return (first.Is("CONVERT") || first.Is("CAST")) && rest.Any(x => x.Is("NVarChar") || x.Is("VarChar") || x.Is("NChar") || x.Is("Char") || x.Is("NText"));
    }

    static string DatePart(List<Token> t, (int from, int to) arg)
    {
        string part = string.Concat(t.Skip(arg.from).Take(arg.to - arg.from).Select(x => x.Text)).Trim().ToLowerInvariant();
        return part switch
        {
            "year" or "yy" or "yyyy" => "YEAR",
            "quarter" or "qq" or "q" => "QUARTER",
            "month" or "mm" or "m" => "MONTH",
            "day" or "dd" or "d" or "dayofyear" or "dy" or "y" => "DAY",
            "week" or "wk" or "ww" => "WEEK",
            "hour" or "hh" => "HOUR",
            "minute" or "mi" or "n" => "MINUTE",
            "second" or "ss" or "s" => "SECOND",
            "millisecond" or "ms" => "MILLISECOND",
            _ => throw new NotSupportedException($"date part {part} not supported")
        };
    }

    static string MapType(List<Token> t, int from, int to)
    {
        var parts = t.Skip(from).Take(to - from).Where(x => x.Type != TokenType.Space).ToList();
        string name = parts[0].Text.ToLowerInvariant();
        string args = string.Concat(parts.Skip(1).Select(x => x.Text));
        bool max = args.Contains("max", StringComparison.OrdinalIgnoreCase);
        return name switch
        {
            "int" or "bigint" or "smallint" or "tinyint" or "bit" => "SIGNED",
            "decimal" or "numeric" => "DECIMAL" + (args.Length > 0 ? args : "(18,0)"),
            "money" or "smallmoney" => "DECIMAL(19,4)",
            "float" or "real" => "DOUBLE",
            "nvarchar" or "varchar" or "nchar" or "char" or "ntext" or "text" or "sysname" or "xml" => "CHAR" + (args.Length > 0 && !max ? args : ""),
            "datetime" or "smalldatetime" or "datetime2" or "datetimeoffset" => "DATETIME",
            "date" => "DATE",
            "time" => "TIME",
            "varbinary" or "binary" or "image" or "timestamp" or "rowversion" => "BINARY" + (args.Length > 0 && !max ? args : ""),
            "uniqueidentifier" => "CHAR(36)",
            _ => throw new NotSupportedException($"CONVERT to {name} not supported")
        };
    }
}
