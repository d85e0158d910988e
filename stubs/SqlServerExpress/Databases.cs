// Stand-in for the local SQL Server Express: the databases, one SQLite file each (Mono.Data.Sqlite),
// shared by all sessions and used by one request at a time. Each statement of a batch is
// translated where T-SQL and SQLite differ in what the terminal's SQL uses, run, and its rows are
// typed from the declared column types as SQL Server would type them. A scalar function that a
// batch creates (CREATE FUNCTION, its body one IF ... SET, ELSE SET, RETURN) is kept in the
// database's sysfunctions table and written out where a statement calls it.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace SqlServerExpress
{
    public class Column { public string Name; public Kind Kind; public int Scale; }

    public class Result
    {
        public string Database;
        public List<Column> Columns;
        public List<object[]> Rows;
        public long Count;
    }

    public class Databases
    {
        readonly string mstrFolder, mstrTemplates;
        readonly Dictionary<string, SqliteConnection> mobjOpen = new Dictionary<string, SqliteConnection>(StringComparer.OrdinalIgnoreCase);
        TdsSession mobjTransactionOwner;
        SqliteConnection mobjTransactionConnection;

        public Databases(string pstrFolder, string pstrTemplates)
        {
            mstrFolder = pstrFolder;
            mstrTemplates = pstrTemplates;
        }

        /// <summary>
        /// The database's connection; a new X_Express database starts as a copy of X.db in the data
        /// folder (Masters.db) or beside the program (Screens.db, UserScreenFields.db), or empty. sysobjects lists its tables (U) and views (V).
        /// Its text compares as the announced collation (Latin1_General_CI_AS) does, case ignored (CaseInsensitive).
        /// </summary>
        public SqliteConnection Open(string pstrDatabase)
        {
            lock (this)
            {
                SqliteConnection lobjConnection;
                if (mobjOpen.TryGetValue(pstrDatabase, out lobjConnection)) return lobjConnection;
                string lstrFile = Path.Combine(mstrFolder, pstrDatabase + ".db");
                string lstrTemplate = Regex.Replace(pstrDatabase, "_Express$", "", RegexOptions.IgnoreCase) + ".db";
                lstrTemplate = File.Exists(lstrFile) ? null : new[] { Path.Combine(mstrFolder, lstrTemplate), Path.Combine(mstrTemplates, lstrTemplate) }.FirstOrDefault(File.Exists);
                lobjConnection = new SqliteConnection("Data Source=" + lstrFile);
                lobjConnection.Open();
                if (lstrTemplate != null) Copy(lobjConnection, lstrTemplate);
                using (SqliteCommand lobjCommand = lobjConnection.CreateCommand())
                {
                    lobjCommand.CommandText = "CREATE TABLE IF NOT EXISTS sysfunctions (name TEXT PRIMARY KEY, parameters TEXT, body TEXT);"
                        + "CREATE TEMP VIEW sysobjects AS SELECT name, CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' ELSE type END AS xtype FROM sqlite_master WHERE name <> 'sysfunctions' UNION ALL SELECT name, 'FN' FROM sysfunctions";
                    lobjCommand.ExecuteNonQuery();
                }
                mobjOpen[pstrDatabase] = lobjConnection;
                return lobjConnection;
            }
        }

        /// <summary>
        /// The template's tables, their text columns made case-insensitive (CaseInsensitive), with
        /// their rows, then its other objects.
        /// </summary>
        static void Copy(SqliteConnection pobjConnection, string pstrTemplate)
        {
            List<string[]> lobjObjects = new List<string[]>();
            using (SqliteCommand lobjCommand = pobjConnection.CreateCommand())
            {
                lobjCommand.CommandText = "ATTACH DATABASE @file AS template";
                lobjCommand.Parameters.AddWithValue("@file", pstrTemplate);
                lobjCommand.ExecuteNonQuery();
                lobjCommand.CommandText = "SELECT type, name, sql FROM template.sqlite_master WHERE sql IS NOT NULL AND name NOT LIKE 'sqlite%' ORDER BY type <> 'table'";
                using (SqliteDataReader lobjReader = lobjCommand.ExecuteReader())
                    while (lobjReader.Read()) lobjObjects.Add(new[] { lobjReader.GetString(0), lobjReader.GetString(1), lobjReader.GetString(2) });
            }
            foreach (string[] lobjObject in lobjObjects)
            {
                NonQuery(pobjConnection, CaseInsensitive(lobjObject[2]));
                if (lobjObject[0] == "table") NonQuery(pobjConnection, "INSERT INTO main.[" + lobjObject[1] + "] SELECT * FROM template.[" + lobjObject[1] + "]");
            }
            NonQuery(pobjConnection, "DETACH DATABASE template");
        }

        /// <summary>
        /// A CREATE TABLE whose text columns compare as the collation that the login announces
        /// (Latin1_General_CI_AS, case ignored), as SQL Server's own do: each without a collation takes COLLATE NOCASE.
        /// </summary>
        static string CaseInsensitive(string pstrSql)
        {
            Match lobjCreate = Regex.Match(pstrSql, @"^\s*create\s+table\s+[^(]*\(", RegexOptions.IgnoreCase);
            if (!lobjCreate.Success) return pstrSql;
            return lobjCreate.Value + Regex.Replace(pstrSql.Substring(lobjCreate.Length), @"((?:^|,)\s*(?!constraint\b)(?>[\[""]?\w+[\]""]?\s+\w*(?:char|text|clob)\w*(?:\s*\(\s*\w+\s*\))?))(?!\s*collate\b)", "$1 COLLATE NOCASE", RegexOptions.IgnoreCase);
        }

        public void BeginTransaction(TdsSession pobjSession, string pstrDatabase)
        {
            lock (this)
            {
                if (mobjTransactionOwner != null) return;
                mobjTransactionConnection = Open(pstrDatabase);
                NonQuery(mobjTransactionConnection, "BEGIN");
                mobjTransactionOwner = pobjSession;
            }
        }

        /// <summary>Commits or rolls back the transaction that the session began; a session that
        /// began one while another's was open ran inside that one.</summary>
        public void EndTransaction(TdsSession pobjSession, bool pblnCommit)
        {
            lock (this)
            {
                if (mobjTransactionOwner != pobjSession) return;
                mobjTransactionOwner = null;
                NonQuery(mobjTransactionConnection, pblnCommit ? "COMMIT" : "ROLLBACK");
            }
        }

        static void NonQuery(SqliteConnection pobjConnection, string pstrSql)
        {
            using (SqliteCommand lobjCommand = pobjConnection.CreateCommand())
            {
                lobjCommand.CommandText = pstrSql;
                lobjCommand.ExecuteNonQuery();
            }
        }

        /// <summary>The results of each statement of the batch, in order.</summary>
        public List<Result> Run(TdsSession pobjSession, ref string pstrDatabase, string pstrSql, Dictionary<string, object> pobjParams)
        {
            List<Result> lobjResults = new List<Result>();
            lock (this)
            {
                foreach (string lstrStatement in Split(pstrSql))
                {
                    Match lobjUse = Regex.Match(lstrStatement, @"^use\s+\[?(\w+)\]?$", RegexOptions.IgnoreCase);
                    if (lobjUse.Success)
                    {
                        pstrDatabase = lobjUse.Groups[1].Value;
                        Open(pstrDatabase);
                        lobjResults.Add(new Result { Database = pstrDatabase });
                    }
                    else if (Regex.IsMatch(lstrStatement, @"^set\s", RegexOptions.IgnoreCase))
                    {
                        lobjResults.Add(new Result());
                    }
                    else if (Regex.IsMatch(lstrStatement, @"^begin\s+tran", RegexOptions.IgnoreCase))
                    {
                        BeginTransaction(pobjSession, pstrDatabase);
                        lobjResults.Add(new Result());
                    }
                    else if (Regex.IsMatch(lstrStatement, @"^(commit|rollback)(\s+tran\w*)?$", RegexOptions.IgnoreCase))
                    {
                        EndTransaction(pobjSession, lstrStatement.StartsWith("commit", StringComparison.OrdinalIgnoreCase));
                        lobjResults.Add(new Result());
                    }
                    else if (Regex.IsMatch(lstrStatement, @"^create\s+function\s", RegexOptions.IgnoreCase))
                    {
                        lobjResults.Add(CreateFunction(Open(pstrDatabase), lstrStatement));
                    }
                    else
                    {
                        SqliteConnection lobjConnection = Open(pstrDatabase);
                        string lstrSql = Translate(lstrStatement, Functions(lobjConnection));
                        Attach(lobjConnection, pstrDatabase, lstrSql);
                        lobjResults.Add(Statement(lobjConnection, lstrSql, pobjParams));
                    }
                }
            }
            return lobjResults;
        }

        /// <summary>
        /// Keeps a scalar function whose body sets its result by one IF ... ELSE and returns it as
        /// the CASE expression of its parameters; any other body is refused as SQL Server's own
        /// syntax error would be.
        /// </summary>
        static Result CreateFunction(SqliteConnection pobjConnection, string pstrSql)
        {
            Match lobjFunction = Regex.Match(pstrSql, @"^create\s+function\s+(?:dbo\.)?(\w+)\s*\((.*?)\)\s*returns\s+\w+\s+as\s+begin\s+declare\s+(@@?\w+)\s+\w+\s+if\s+(.+?)\s+set\s+\3\s*=\s*(.+?)\s+else\s+set\s+\3\s*=\s*(.+?)\s+return\s+\3\s+end$", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            if (!lobjFunction.Success) throw new SqliteException("near \"function\": syntax error");
            using (SqliteCommand lobjCommand = pobjConnection.CreateCommand())
            {
                lobjCommand.CommandText = "INSERT INTO sysfunctions VALUES (@name, @parameters, @body)";
                lobjCommand.Parameters.AddWithValue("@name", lobjFunction.Groups[1].Value);
                lobjCommand.Parameters.AddWithValue("@parameters", string.Join(",", Regex.Matches(lobjFunction.Groups[2].Value, @"@\w+").Cast<Match>().Select(m => m.Value)));
                lobjCommand.Parameters.AddWithValue("@body", "CASE WHEN " + lobjFunction.Groups[4].Value + " THEN " + lobjFunction.Groups[5].Value + " ELSE " + lobjFunction.Groups[6].Value + " END");
                lobjCommand.ExecuteNonQuery();
            }
            return new Result();
        }

        /// <summary>The database's functions: name, then its parameters and its body.</summary>
        static Dictionary<string, string[]> Functions(SqliteConnection pobjConnection)
        {
            Dictionary<string, string[]> lobjFunctions = new Dictionary<string, string[]>(StringComparer.OrdinalIgnoreCase);
            using (SqliteCommand lobjCommand = pobjConnection.CreateCommand())
            {
                lobjCommand.CommandText = "SELECT name, parameters, body FROM sysfunctions";
                using (SqliteDataReader lobjReader = lobjCommand.ExecuteReader())
                    while (lobjReader.Read()) lobjFunctions[lobjReader.GetString(0)] = new[] { lobjReader.GetString(1), lobjReader.GetString(2) };
            }
            return lobjFunctions;
        }

        /// <summary>
        /// Attaches to the connection each other database that the statement names (Masters_Express.dbo.T,
        /// as a store's screen reads a contract's lot), under its name.
        /// </summary>
        void Attach(SqliteConnection pobjConnection, string pstrDatabase, string pstrSql)
        {
            foreach (string lstrName in Regex.Matches(pstrSql, @"\b(\w+_Express)\.", RegexOptions.IgnoreCase).Cast<Match>().Select(m => m.Groups[1].Value).Distinct(StringComparer.OrdinalIgnoreCase))
            {
                if (string.Equals(lstrName, pstrDatabase, StringComparison.OrdinalIgnoreCase)) continue;
                Open(lstrName);
                using (SqliteCommand lobjCommand = pobjConnection.CreateCommand())
                {
                    lobjCommand.CommandText = "SELECT COUNT(*) FROM pragma_database_list WHERE name = @name";
                    lobjCommand.Parameters.AddWithValue("@name", lstrName);
                    if (Convert.ToInt64(lobjCommand.ExecuteScalar()) > 0) continue;
                    lobjCommand.Parameters.Clear();
                    lobjCommand.CommandText = "ATTACH DATABASE @file AS " + lstrName;
                    lobjCommand.Parameters.AddWithValue("@file", Path.Combine(mstrFolder, lstrName + ".db"));
                    lobjCommand.ExecuteNonQuery();
                }
            }
        }

        static Result Statement(SqliteConnection pobjConnection, string pstrSql, Dictionary<string, object> pobjParams)
        {
            Result lobjResult = new Result();
            using (SqliteCommand lobjCommand = pobjConnection.CreateCommand())
            {
                lobjCommand.CommandText = pstrSql;
                foreach (KeyValuePair<string, object> lobjParam in pobjParams)
                {
                    if (pstrSql.IndexOf(lobjParam.Key, StringComparison.OrdinalIgnoreCase) >= 0) lobjCommand.Parameters.AddWithValue(lobjParam.Key, Bind(lobjParam.Value));
                }
                using (SqliteDataReader lobjReader = lobjCommand.ExecuteReader())
                {
                    if (lobjReader.FieldCount == 0)
                    {
                        lobjResult.Count = Math.Max(0, lobjReader.RecordsAffected);
                        return lobjResult;
                    }
                    lobjResult.Columns = new List<Column>();
                    lobjResult.Rows = new List<object[]>();
                    for (int i = 0; i < lobjReader.FieldCount; i++)
                    {
                        Column lobjColumn = new Column { Name = ColumnName(lobjReader.GetName(i), pstrSql) };
                        Declared(lobjReader.GetDataTypeName(i), lobjColumn);
                        lobjResult.Columns.Add(lobjColumn);
                    }
                    while (lobjReader.Read())
                    {
                        object[] lobjRow = new object[lobjReader.FieldCount];
                        lobjReader.GetValues(lobjRow);
                        lobjResult.Rows.Add(lobjRow);
                    }
                }
            }
            for (int i = 0; i < lobjResult.Columns.Count; i++)
            {
                Column lobjColumn = lobjResult.Columns[i];
                if (lobjColumn.Kind == (Kind)(-1)) lobjColumn.Kind = Inferred(lobjResult.Rows, i);
                foreach (object[] lobjRow in lobjResult.Rows) lobjRow[i] = Coerce(lobjRow[i], lobjColumn.Kind);
            }
            lobjResult.Count = lobjResult.Rows.Count;
            return lobjResult;
        }

        /// <summary>
        /// The column's name as SQL Server gives it: a column's or alias's name, and none for an
        /// expression without an alias, which SQLite names by its text.
        /// </summary>
        static string ColumnName(string pstrName, string pstrSql)
        {
            return Regex.IsMatch(pstrName, @"^[A-Za-z_][\w$#@]*$") || Regex.IsMatch(pstrSql, @"\bas\s+[\[""']?" + Regex.Escape(pstrName) + @"[\]""']?", RegexOptions.IgnoreCase) ? pstrName : "";
        }

        static object Bind(object pobjValue)
        {
            if (pobjValue is DateTime) return ((DateTime)pobjValue).ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture);
            if (pobjValue is decimal) return (double)(decimal)pobjValue;
            if (pobjValue is bool) return (bool)pobjValue ? 1 : 0;
            if (pobjValue is Guid) return pobjValue.ToString();
            return pobjValue;
        }

        /// <summary>The SQL Server type that a declared column type names; none for an expression.</summary>
        static void Declared(string pstrType, Column pobjColumn)
        {
            string lstrType = (pstrType ?? "").ToLowerInvariant();
            Match lobjScale = Regex.Match(lstrType, @"\(\s*\d+\s*,\s*(\d+)\s*\)");
            if (lstrType.Contains("bigint")) pobjColumn.Kind = Kind.Int8;
            else if (lstrType.Contains("smallint")) pobjColumn.Kind = Kind.Int2;
            else if (lstrType.Contains("tinyint")) pobjColumn.Kind = Kind.Int1;
            else if (lstrType.Contains("int")) pobjColumn.Kind = Kind.Int4;
            else if (lstrType.StartsWith("bit")) pobjColumn.Kind = Kind.Bit;
            else if (lstrType.Contains("float") || lstrType.Contains("real") || lstrType.Contains("double")) pobjColumn.Kind = Kind.Float;
            else if (lstrType.Contains("money")) { pobjColumn.Kind = Kind.Decimal; pobjColumn.Scale = 4; }
            else if (lstrType.Contains("decimal") || lstrType.Contains("numeric")) { pobjColumn.Kind = Kind.Decimal; pobjColumn.Scale = lobjScale.Success ? int.Parse(lobjScale.Groups[1].Value) : 0; }
            else if (lstrType.Contains("date") || lstrType.Contains("time")) pobjColumn.Kind = Kind.DateTime;
            else if (lstrType.Contains("char") || lstrType.Contains("text") || lstrType.Contains("clob") || lstrType.Contains("uniqueidentifier")) pobjColumn.Kind = Kind.Text;
            else if (lstrType.Contains("binary") || lstrType.Contains("image") || lstrType.Contains("blob")) pobjColumn.Kind = Kind.Binary;
            else pobjColumn.Kind = (Kind)(-1);
        }

        static Kind Inferred(List<object[]> pobjRows, int pintColumn)
        {
            Kind lobjKind = Kind.Int4;
            bool lblnAny = false;
            foreach (object[] lobjRow in pobjRows)
            {
                object lobjValue = lobjRow[pintColumn];
                if (lobjValue == null || lobjValue is DBNull) continue;
                lblnAny = true;
                if (lobjValue is string) return Kind.Text;
                if (lobjValue is byte[]) return Kind.Binary;
                if (lobjValue is double || lobjValue is float || lobjValue is decimal) lobjKind = Kind.Float;
                else if (lobjKind == Kind.Int4 && Convert.ToInt64(lobjValue) != (int)Convert.ToInt64(lobjValue)) lobjKind = Kind.Int8;
            }
            return lblnAny ? lobjKind : Kind.Text;
        }

        static readonly string[] DATE_FORMATS = { "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "MM/dd/yyyy HH:mm:ss", "M/d/yyyy h:mm:ss tt", "M/d/yyyy" };

        /// <summary>The stored value as the column's type; a value that does not convert reads as null.</summary>
        static object Coerce(object pobjValue, Kind pobjKind)
        {
            if (pobjValue == null || pobjValue is DBNull) return DBNull.Value;
            try
            {
                switch (pobjKind)
                {
                    case Kind.Int1: case Kind.Int2: case Kind.Int4: case Kind.Int8: case Kind.Bit:
                        return pobjValue is string ? (long)double.Parse((string)pobjValue, CultureInfo.InvariantCulture) : Convert.ToInt64(pobjValue);
                    case Kind.Float: return Convert.ToDouble(pobjValue, CultureInfo.InvariantCulture);
                    case Kind.Decimal: return pobjValue is string ? decimal.Parse((string)pobjValue, NumberStyles.Float, CultureInfo.InvariantCulture) : Convert.ToDecimal(pobjValue);
                    case Kind.DateTime:
                        if (pobjValue is DateTime) return pobjValue;
                        return DateTime.ParseExact(Convert.ToString(pobjValue, CultureInfo.InvariantCulture).Trim(), DATE_FORMATS, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces);
                    case Kind.Binary: return pobjValue as byte[] ?? Encoding.UTF8.GetBytes(Convert.ToString(pobjValue));
                    default:
                        if (pobjValue is DateTime) return ((DateTime)pobjValue).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
                        return Convert.ToString(pobjValue, CultureInfo.InvariantCulture);
                }
            }
            catch (Exception)
            {
                return DBNull.Value;
            }
        }

        /// <summary>The statements of a batch, split at semicolons outside quotes and brackets.</summary>
        static List<string> Split(string pstrSql)
        {
            List<string> lobjStatements = new List<string>();
            StringBuilder lobjCurrent = new StringBuilder();
            char lchrQuote = '\0';
            foreach (char lchr in pstrSql)
            {
                if (lchrQuote != '\0') { if (lchr == lchrQuote) lchrQuote = '\0'; }
                else if (lchr == '\'') lchrQuote = '\'';
                else if (lchr == '[') lchrQuote = ']';
                else if (lchr == ';') { lobjStatements.Add(lobjCurrent.ToString().Trim()); lobjCurrent.Clear(); continue; }
                lobjCurrent.Append(lchr);
            }
            lobjStatements.Add(lobjCurrent.ToString().Trim());
            return lobjStatements.FindAll(s => s.Length > 0);
        }

        /// <summary>
        /// The T-SQL that the terminal's statements use and SQLite spells otherwise: TOP, GETDATE,
        /// ISNULL, LEN, DATEDIFF, DATEADD, CONVERT to text, N'' literals, (max) lengths, CLUSTERED keys, dbo., NOLOCK, a new table's text columns (case ignored),
        /// the select list's "alias = expression" and the calls of the database's functions (their
        /// bodies with the arguments in place of the parameters). String literals are kept aside
        /// while the rest is rewritten.
        /// </summary>
        public static string Translate(string pstrSql, Dictionary<string, string[]> pobjFunctions = null)
        {
            List<string> lobjLiterals = new List<string>();
            string lstrSql = Regex.Replace(pstrSql, @"'(?:[^']|'')*'", m => { lobjLiterals.Add(m.Value); return "\u0001" + (lobjLiterals.Count - 1) + "\u0002"; });
            lstrSql = Regex.Replace(lstrSql, @"\bN(?=\u0001)", "");
            lstrSql = Regex.Replace(lstrSql, @"(\[dbo\]|\bdbo)\.", "", RegexOptions.IgnoreCase);
            foreach (KeyValuePair<string, string[]> lobjFunction in pobjFunctions ?? new Dictionary<string, string[]>())
                lstrSql = Function(lstrSql, lobjFunction.Key, a => "(" + lobjFunction.Value[0].Split(',').Select((p, i) => new { p, i }).Aggregate(lobjFunction.Value[1], (b, p) => Regex.Replace(b, Regex.Escape(p.p) + @"\b", "(" + a[p.i] + ")", RegexOptions.IgnoreCase)) + ")");
            lstrSql = SelectAliases(lstrSql);
            lstrSql = Regex.Replace(lstrSql, @"\bwith\s*\(\s*nolock\s*\)", "", RegexOptions.IgnoreCase);
            lstrSql = Regex.Replace(lstrSql, @"\bgetdate\s*\(\s*\)", "strftime('%Y-%m-%d %H:%M:%f','now','localtime')", RegexOptions.IgnoreCase);
            lstrSql = Regex.Replace(lstrSql, @"\bisnull\s*\(", "ifnull(", RegexOptions.IgnoreCase);
            lstrSql = Regex.Replace(lstrSql, @"\blen\s*\(", "length(", RegexOptions.IgnoreCase);
            lstrSql = Regex.Replace(lstrSql, @"\(\s*max\s*\)", "", RegexOptions.IgnoreCase);
            lstrSql = Regex.Replace(lstrSql, @"\b(non)?clustered\b", "", RegexOptions.IgnoreCase);
            lstrSql = Function(lstrSql, "datediff", a =>
            {
                string lstrUnit = a[0].Trim().ToLowerInvariant();
                string lstrFactor = lstrUnit.StartsWith("h") ? "24" : lstrUnit.StartsWith("mi") || lstrUnit == "n" ? "1440" : lstrUnit.StartsWith("s") ? "86400" : null;
                return lstrFactor == null
                    ? "CAST(julianday(date(" + a[2] + ")) - julianday(date(" + a[1] + ")) AS INTEGER)"
                    : "CAST((julianday(" + a[2] + ") - julianday(" + a[1] + ")) * " + lstrFactor + " AS INTEGER)";
            });
            // DATEADD(s, n, date): seconds are the one unit that the terminal's SQL adds.
            lstrSql = Function(lstrSql, "dateadd", a => "datetime(" + a[2] + ", (" + a[1] + ") || ' seconds')");
            lstrSql = Function(lstrSql, "convert", a =>
            {
                // CONVERT(varchar(n), date, 100 or 109): "Mon dd yyyy hh:mi:ss", cut to n characters.
                string lstrText = a.Length > 2 && Regex.IsMatch(a[2], @"^\s*10[09]\s*$")
                    ? "substr('JanFebMarAprMayJunJulAugSepOctNovDec', strftime('%m', " + a[1] + ") * 3 - 2, 3) || printf(' %2d ', strftime('%d', " + a[1] + ")) || strftime('%Y %H:%M:%S', " + a[1] + ")"
                    : "CAST(" + a[1] + " AS TEXT)";
                Match lobjLength = Regex.Match(a[0], @"\(\s*(\d+)\s*\)");
                return lobjLength.Success ? "substr(" + lstrText + ", 1, " + lobjLength.Groups[1].Value + ")" : lstrText;
            });
            Match lobjTop = Regex.Match(lstrSql, @"^(\s*select\s+(?:distinct\s+)?)top\s*\(?\s*(\d+)\s*\)?", RegexOptions.IgnoreCase);
            if (lobjTop.Success) lstrSql = lobjTop.Groups[1].Value + lstrSql.Substring(lobjTop.Length) + " LIMIT " + lobjTop.Groups[2].Value;
            lstrSql = CaseInsensitive(lstrSql);
            return Regex.Replace(lstrSql, "\u0001(\\d+)\u0002", m => DateLiteral(lobjLiterals[int.Parse(m.Groups[1].Value)]));
        }

        /// <summary>
        /// A date literal written day or month first (as the server's language reads it: this
        /// machine's culture, as a SQL Server Express installed here takes it), or with the month's
        /// English abbreviation first ("Jan  1 1970", "Dec 16 2026 19:03:50", as CONVERT's style 109
        /// writes it), is kept as yyyy-MM-dd HH:mm:ss, so that SQLite's date functions and comparisons read it.
        /// </summary>
        static string DateLiteral(string pstrLiteral)
        {
            DateTime ldtmValue;
            string lstrValue = pstrLiteral.Substring(1, pstrLiteral.Length - 2).Trim();
            bool lblnMonthName = Regex.IsMatch(lstrValue, @"^[A-Za-z]{3}\s+\d{1,2}\s+\d{4}\b");
            if (!lblnMonthName && !Regex.IsMatch(lstrValue, @"^\d{1,2}[/.-]\d{1,2}[/.-]\d{4}\b") || !DateTime.TryParse(lstrValue, lblnMonthName ? CultureInfo.InvariantCulture : CultureInfo.CurrentCulture, DateTimeStyles.None, out ldtmValue)) return pstrLiteral;
            return "'" + ldtmValue.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "'";
        }

        /// <summary>Each call of the function, rewritten from its arguments (split at top-level commas).</summary>
        static string Function(string pstrSql, string pstrName, Func<string[], string> pobjRewrite)
        {
            Match lobjCall;
            while ((lobjCall = Regex.Match(pstrSql, @"\b" + pstrName + @"\s*\(", RegexOptions.IgnoreCase)).Success)
            {
                List<string> lobjArgs = new List<string>();
                int lintDepth = 0, lintStart = lobjCall.Index + lobjCall.Length, i = lintStart;
                for (; i < pstrSql.Length; i++)
                {
                    char lchr = pstrSql[i];
                    if (lchr == '(') lintDepth++;
                    else if (lchr == ')' && lintDepth-- == 0) break;
                    else if (lchr == ',' && lintDepth == 0) { lobjArgs.Add(pstrSql.Substring(lintStart, i - lintStart)); lintStart = i + 1; }
                }
                lobjArgs.Add(pstrSql.Substring(lintStart, i - lintStart));
                pstrSql = pstrSql.Substring(0, lobjCall.Index) + pobjRewrite(lobjArgs.ToArray()) + pstrSql.Substring(Math.Min(i + 1, pstrSql.Length));
            }
            return pstrSql;
        }

        /// <summary>
        /// Each item "alias = expression" of a select list (up to its FROM, or the end of its
        /// bracket or statement) as "expression AS alias".
        /// </summary>
        static readonly Regex LIST_END = new Regex(@"\G(from|select)\b", RegexOptions.IgnoreCase);

        static string SelectAliases(string pstrSql)
        {
            StringBuilder lobjSql = new StringBuilder();
            int lintDone = 0;
            foreach (Match lobjSelect in Regex.Matches(pstrSql, @"\bselect\b", RegexOptions.IgnoreCase))
            {
                int lintStart = lobjSelect.Index + lobjSelect.Length, lintDepth = 0, i = lintStart;
                if (lintStart < lintDone) continue;
                List<int> lobjCommas = new List<int> { lintStart - 1 };
                for (; i < pstrSql.Length; i++)
                {
                    char lchr = pstrSql[i];
                    if (lchr == '(') lintDepth++;
                    else if (lchr == ')' && lintDepth-- == 0) break;
                    else if (lintDepth == 0 && lchr == ',') lobjCommas.Add(i);
                    else if (lintDepth == 0 && !char.IsLetterOrDigit(pstrSql[i - 1]) && pstrSql[i - 1] != '_' && LIST_END.IsMatch(pstrSql, i)) break;
                }
                lobjCommas.Add(i);
                lobjSql.Append(pstrSql, lintDone, lintStart - lintDone);
                for (int k = 0; k < lobjCommas.Count - 1; k++)
                {
                    string lstrItem = pstrSql.Substring(lobjCommas[k] + 1, lobjCommas[k + 1] - lobjCommas[k] - 1);
                    Match lobjAlias = Regex.Match(lstrItem, @"^(\s*)(\w+)\s*=(?!=)(.*?)(\s*)$", RegexOptions.Singleline);
                    lobjSql.Append(k == 0 ? "" : ",").Append(lobjAlias.Success ? lobjAlias.Groups[1].Value + lobjAlias.Groups[3].Value.Trim() + " AS " + lobjAlias.Groups[2].Value + lobjAlias.Groups[4].Value : lstrItem);
                }
                lintDone = i;
            }
            return lobjSql.Append(pstrSql, lintDone, pstrSql.Length - lintDone).ToString();
        }

        /// <summary>The SQL Server error number of a SQLite message, as callers may test it.</summary>
        public static int ErrorNumber(string pstrMessage)
        {
            if (pstrMessage.Contains("no such table")) return 208;
            if (pstrMessage.Contains("no such column")) return 207;
            if (pstrMessage.Contains("already exists")) return 2714;
            if (pstrMessage.Contains("UNIQUE") || pstrMessage.Contains("unique")) return 2627;
            return 102;
        }
    }
}
