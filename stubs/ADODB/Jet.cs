// Stand-in for the Jet OLE DB engine behind Dati.mdb: a Jet connection string opens the SQLite file its
// Data Source names (through Mono.Data.Sqlite), and the Jet SQL the program writes is translated to SQLite's.
// Shared by the ADODB stand-in and the System.Data.OleDb stand-in compiled into the program.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace ADODB
{
    public static class Jet
    {
        const RegexOptions I = RegexOptions.IgnoreCase | RegexOptions.Singleline;
        // String literals, [bracketed names] and #date# literals: the rules for plain SQL text skip them.
        static readonly Regex Token = new Regex(@"'(?:[^']|'')*'|\[[^\]]*\]|#[^#']*#");

        /// <summary>Opens the database file named by the Data Source of a Jet connection string.</summary>
        public static SqliteConnection Open(string connectionString)
        {
            Match m = Regex.Match(connectionString ?? "", @"(?:^|;)\s*Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase);
            string path = m.Groups[1].Value.Trim().Replace('\\', '/');
            if (!m.Success || !File.Exists(path))
                throw new FileNotFoundException("Could not find file '" + path + "'.", path);
            var db = new SqliteConnection("Data Source=" + path);
            db.Open();
            // Result columns are named as the query writes them, as Jet names them ("PIVA", not "pIva").
            using (var c = new SqliteCommand("PRAGMA short_column_names=0; PRAGMA full_column_names=0", db)) c.ExecuteNonQuery();
            return db;
        }

        /// <summary>Jet SQL to SQLite SQL.</summary>
        public static string Translate(string sql, SqliteConnection db)
        {
            var sb = new StringBuilder();
            int last = 0;
            foreach (Match t in Token.Matches(sql))
            {
                sb.Append(Code(sql.Substring(last, t.Index - last)));
                string s = t.Value, inner = s.Substring(1, s.Length - 2);
                if (s[0] == '[') s = "\"" + inner + "\"";
                else if (s[0] == '#') s = "'" + Text(DateTime.Parse(inner, CultureInfo.InvariantCulture)) + "'";
                sb.Append(s);
                last = t.Index + t.Length;
            }
            sb.Append(Code(sql.Substring(last)));
            string r = sb.ToString().Trim().TrimEnd(';');
            Match m = Regex.Match(r, @"^SELECT\s+(DISTINCT\s+)?TOP\s+(\d+)\s+", I);
            if (m.Success) r = "SELECT " + m.Groups[1].Value + r.Substring(m.Length) + " LIMIT " + m.Groups[2].Value;
            m = Regex.Match(r, @"^DROP\s+TABLE\s+(\w+)$", I);
            if (m.Success && Kind(db, m.Groups[1].Value) == "view") r = "DROP VIEW " + m.Groups[1].Value;
            return r;
        }

        static string Code(string s)
        {
            s = Regex.Replace(s, @"\bDELETE\s+\*\s*FROM\b", "DELETE FROM", I);
            s = Regex.Replace(s, @"\bTrue\b", "-1", I);
            s = Regex.Replace(s, @"\bFalse\b", "0", I);
            s = Regex.Replace(s, @"\bLEN\s*\(", "LENGTH(", I);
            return s;
        }

        /// <summary>"table", "view" or null for a name in the database.</summary>
        public static string Kind(SqliteConnection db, string name)
        {
            using (var c = Command(db, "SELECT type FROM sqlite_master WHERE name=? COLLATE NOCASE", new object[] { name }))
                return c.ExecuteScalar() as string;
        }

        /// <summary>A command for SQLite SQL, with the values bound in order to its ? marks.</summary>
        public static SqliteCommand Command(SqliteConnection db, string sqliteSql, IEnumerable<object> values)
        {
            var c = new SqliteCommand(sqliteSql, db);
            if (values != null)
                foreach (object o in values) c.Parameters.Add(new SqliteParameter { Value = ToDb(o) });
            return c;
        }

        /// <summary>The one text form of a date in the database, sortable and comparable.</summary>
        public static string Text(DateTime d) => d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);

        /// <summary>A value as the database keeps it: dates as text, yes/no as -1/0, currency as double.</summary>
        public static object ToDb(object v)
        {
            if (v is Field f) v = f.Value;
            if (v == null) return DBNull.Value;
            if (v is DateTime d) return Text(d);
            if (v is bool b) return b ? -1L : 0L;
            if (v is decimal m) return (double)m;
            return v;
        }

        /// <summary>Text written to a date or number column is read in the current culture, as Jet does.</summary>
        public static object Coerce(object v, string declType)
        {
            v = ToDb(v);
            string s = v as string, t = (declType ?? "").ToUpperInvariant();
            if (s == null || s.Length == 0) return v;
            if (t.Contains("DATE") && DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, out DateTime d)) return Text(d);
            if (Regex.IsMatch(t, "INT|REAL|DOUB|FLOA|NUM|DEC|CURR") && double.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, out double n)) return n;
            return v;
        }

        /// <summary>Fills a DataTable with the rows of a Jet query (OleDbDataAdapter.Fill), columns typed as read.</summary>
        public static int Fill(DataTable table, Connection connection, string jetSql)
        {
            var db = connection.Live();
            using (var c = Command(db, Translate(jetSql, db), null))
            using (var r = c.ExecuteReader())
            {
                var cols = new DataColumn[r.FieldCount];
                for (int i = 0; i < cols.Length; i++)
                    cols[i] = table.Columns[Name(r, i)] ?? table.Columns.Add(Name(r, i), r.GetFieldType(i));
                int n = 0;
                for (; r.Read(); n++)
                {
                    var values = new object[table.Columns.Count];
                    for (int i = 0; i < cols.Length; i++) values[cols[i].Ordinal] = Get(r, i);
                    table.LoadDataRow(values, true);
                }
                return n;
            }
        }

        /// <summary>Name of result column i as written in the query, without a table qualifier.</summary>
        public static string Name(IDataRecord r, int i)
        {
            string n = r.GetName(i);
            return n.Contains("(") ? n : n.Substring(n.LastIndexOf('.') + 1);
        }

        /// <summary>Column i of the reader's row with its Jet type (dates as DateTime, numbers, text, DBNull).</summary>
        public static object Get(IDataRecord r, int i) => r.IsDBNull(i) ? DBNull.Value : r.GetValue(i);
    }
}
