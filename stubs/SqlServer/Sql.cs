// Stand-in for Microsoft SQL Server: splits a T-SQL batch into statements and rewrites the few
// T-SQL forms that SQLite reads differently.
using System.Collections.Generic;
using System.Text;
using System.Text.RegularExpressions;

namespace SqlServer
{
    public static class Sql
    {
        private const RegexOptions Options = RegexOptions.IgnoreCase | RegexOptions.CultureInvariant;

        public static List<string> Split(string batch)
        {
            // GO lines are treated as statement separators here; SQL Server itself does not accept
            // GO, which only client tools split on.
            batch = Regex.Replace(batch, @"^\s*GO\s*$", ";", Options | RegexOptions.Multiline);
            List<string> statements = new List<string>();
            StringBuilder current = new StringBuilder();
            char close = '\0';
            for (int i = 0; i < batch.Length; i++)
            {
                char c = batch[i];
                if (close != '\0')
                {
                    if (c == close) close = '\0';
                }
                else if (c == '\'') close = '\'';
                else if (c == '"') close = '"';
                else if (c == '[') close = ']';
                else if (c == '-' && i + 1 < batch.Length && batch[i + 1] == '-') close = '\n';
                else if (c == ';')
                {
                    Add(statements, current.ToString());
                    current.Clear();
                    continue;
                }
                current.Append(c);
            }
            Add(statements, current.ToString());
            return statements;
        }

        private static void Add(List<string> statements, string statement)
        {
            if (Regex.Replace(statement, @"--[^\n]*", "").Trim().Length > 0)
                statements.Add(statement);
        }

        /// <summary>True for session options (SET NOCOUNT ON and the like) that SQLite has no use for.</summary>
        public static bool IsSessionOption(string statement)
        {
            return Regex.IsMatch(statement, @"^\s*SET\s+[^@]", Options);
        }

        public static string Rewrite(string statement)
        {
            string s = statement;
            s = Regex.Replace(s, @"(\[?\w+\]?\.)?\[?dbo\]?\.(?=[\[\w])", "", Options);
            s = Regex.Replace(s, @"\(\s*MAX\s*\)", "(-1)", Options);
            Regex identity = new Regex(@"\b(BIG|SMALL)?INT(EGER)?\s+IDENTITY\b(\s*\(\s*\d+\s*,\s*\d+\s*\))?", Options);
            if (identity.IsMatch(s))
            {
                s = Regex.Replace(s, @",\s*(CONSTRAINT\s+\S+\s+)?PRIMARY\s+KEY\s*\([^)]*\)", "", Options);
                s = Regex.Replace(s, @"(CONSTRAINT\s+\S+\s+)?PRIMARY\s+KEY", "", Options);
                // The seed and increment of IDENTITY(seed, increment) are dropped, so new keys
                // follow SQLite's rule of one more than the largest key used.
                s = identity.Replace(s, "INTEGER PRIMARY KEY AUTOINCREMENT");
            }
            return s;
        }
    }
}
