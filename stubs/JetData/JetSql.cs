// Stand-in for the Access/Jet database engine: turns the Jet SQL the repo holds into SQL that
// SQLite runs. Only what SQLite does not speak is rewritten, all outside quoted text ('...',
// "..." and [...]):
//   SELECT @@IDENTITY          -> SELECT last_insert_rowid()
//   SELECT [DISTINCT] TOP n    -> SELECT [DISTINCT] ... LIMIT n
//   a & b (concatenation)      -> IFNULL(a, '') || IFNULL(b, '')  (Jet takes a Null operand of &
//                                 as empty text, SQLite's || gives NULL; only a plain operand, a
//                                 name or a quoted text, is wrapped)
//   UPDATE t SET t.[c]=...     -> UPDATE t SET [c]=...  (SQLite takes no table name on a SET target)
// Everything else is handed on unchanged.
using System.Collections.Generic;
using System.Text;
using System.Text.RegularExpressions;

namespace JetData
{
    internal static class JetSql
    {
        private static readonly Regex LeadingTop = new Regex(
            @"^(\s*SELECT\s+(?:(?:DISTINCT|ALL)\s+)?)TOP\s+(\d+)\s+",
            RegexOptions.IgnoreCase | RegexOptions.CultureInvariant);

        private static readonly Regex UpdateHead = new Regex(
            @"^\s*UPDATE\s+(?:\[[^\]]*\]|[\w.]+)\s+SET\s",
            RegexOptions.IgnoreCase | RegexOptions.CultureInvariant);

        private static readonly Regex QualifiedTarget = new Regex(
            @"\G\s*((?:\[[^\]]*\]|\w+)\.)(?=(?:\[[^\]]*\]|\w+)\s*=)",
            RegexOptions.CultureInvariant);

        public static string ToSqlite(string sql)
        {
            if (string.IsNullOrEmpty(sql))
                return sql;

            if (sql.IndexOf('&') >= 0)
                sql = NullSafeConcatenation(sql);
            var sb = new StringBuilder(sql.Length + 16);
            int i = 0;
            while (i < sql.Length)
            {
                char c = sql[i];
                if (c == '\'' || c == '"' || c == '[')
                {
                    int end = EndOfQuoted(sql, i);
                    sb.Append(sql, i, end - i);
                    i = end;
                }
                else if (c == '&')
                {
                    sb.Append("||");
                    i++;
                }
                else if (c == '@' && IsWord(sql, i, "@@IDENTITY"))
                {
                    sb.Append("last_insert_rowid()");
                    i += "@@IDENTITY".Length;
                }
                else
                {
                    sb.Append(c);
                    i++;
                }
            }

            string text = sb.ToString();
            Match top = LeadingTop.Match(text);
            if (top.Success)
            {
                string rest = text.Substring(top.Length).TrimEnd();
                bool semicolon = rest.EndsWith(";");
                if (semicolon)
                    rest = rest.Substring(0, rest.Length - 1).TrimEnd();
                text = top.Groups[1].Value + rest + " LIMIT " + top.Groups[2].Value + (semicolon ? ";" : "");
            }

            Match update = UpdateHead.Match(text);
            if (update.Success)
                text = text.Substring(0, update.Length) + UnqualifiedTargets(text.Substring(update.Length));
            return text;
        }

        // Each plain operand of an & outside quoted text wrapped as IFNULL(operand, ''); the & itself
        // is left for ToSqlite to turn into ||. A plain operand is a run of name characters, dots, @
        // (a parameter such as @p) and quoted runs; anything else (e.g. a parenthesised expression)
        // is left as it is.
        private static string NullSafeConcatenation(string sql)
        {
            var tokens = new List<string>();
            var plain = new List<bool>();
            int i = 0;
            while (i < sql.Length)
            {
                int start = i;
                while (i < sql.Length && (char.IsLetterOrDigit(sql[i]) || sql[i] == '_' || sql[i] == '.' || sql[i] == '@' || sql[i] == '\'' || sql[i] == '"' || sql[i] == '['))
                    i = sql[i] == '\'' || sql[i] == '"' || sql[i] == '[' ? EndOfQuoted(sql, i) : i + 1;
                if (i == start)
                    i++;
                tokens.Add(sql.Substring(start, i - start));
                plain.Add(i > start + 1 || char.IsLetterOrDigit(sql[start]) || sql[start] == '_');
            }
            var wrap = new bool[tokens.Count];
            for (int t = 0; t < tokens.Count; t++)
            {
                if (tokens[t] != "&")
                    continue;
                int before = t - 1, after = t + 1;
                while (before >= 0 && tokens[before].Trim().Length == 0) before--;
                while (after < tokens.Count && tokens[after].Trim().Length == 0) after++;
                if (before >= 0 && plain[before]) wrap[before] = true;
                if (after < tokens.Count && plain[after]) wrap[after] = true;
            }
            var sb = new StringBuilder(sql.Length + 32);
            for (int t = 0; t < tokens.Count; t++)
                sb.Append(wrap[t] ? "IFNULL(" + tokens[t] + ", '')" : tokens[t]);
            return sb.ToString();
        }

        // The SET list of an UPDATE with the table name taken off each assignment target, up to
        // the WHERE (or the end); values and the rest are copied unchanged.
        private static string UnqualifiedTargets(string set)
        {
            var sb = new StringBuilder(set.Length);
            int depth = 0;
            bool atTarget = true;
            int i = 0;
            while (i < set.Length)
            {
                if (atTarget)
                {
                    Match q = QualifiedTarget.Match(set, i);
                    if (q.Success)
                    {
                        sb.Append(set, i, q.Groups[1].Index - i);
                        i = q.Index + q.Length;
                    }
                    atTarget = false;
                    continue;
                }
                char c = set[i];
                if (c == '\'' || c == '"' || c == '[')
                {
                    int end = EndOfQuoted(set, i);
                    sb.Append(set, i, end - i);
                    i = end;
                    continue;
                }
                if (c == '(') depth++;
                else if (c == ')') depth--;
                else if (c == ',' && depth == 0) atTarget = true;
                else if (depth == 0 && IsWord(set, i, "WHERE"))
                {
                    sb.Append(set, i, set.Length - i);
                    break;
                }
                sb.Append(c);
                i++;
            }
            return sb.ToString();
        }

        private static bool IsWord(string sql, int at, string word)
        {
            if (at > 0 && (char.IsLetterOrDigit(sql[at - 1]) || sql[at - 1] == '_'))
                return false;
            if (string.Compare(sql, at, word, 0, word.Length, System.StringComparison.OrdinalIgnoreCase) != 0)
                return false;
            int after = at + word.Length;
            return after >= sql.Length || !(char.IsLetterOrDigit(sql[after]) || sql[after] == '_');
        }

        // Index just past the quoted run that starts at 'start'. A doubled closing quote inside
        // '...' or "..." is an escaped quote; an unclosed run goes to the end of the text.
        private static int EndOfQuoted(string sql, int start)
        {
            char open = sql[start];
            char close = open == '[' ? ']' : open;
            int i = start + 1;
            while (i < sql.Length)
            {
                if (sql[i] == close)
                {
                    if (open != '[' && i + 1 < sql.Length && sql[i + 1] == close)
                    {
                        i += 2;
                        continue;
                    }
                    return i + 1;
                }
                i++;
            }
            return sql.Length;
        }
    }
}
