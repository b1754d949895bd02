// Stand-in for the ADODB library (ActiveX Data Objects over Jet): Connection, Recordset, Field(s), Command,
// Parameter(s) and the enums, the members the program calls, handed on to SQLite through Jet.cs.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace ADODB
{
    public enum CursorTypeEnum { adOpenUnspecified = -1, adOpenKeyset = 1 }
    public enum LockTypeEnum { adLockUnspecified = -1, adLockReadOnly = 1, adLockOptimistic = 3 }
    public enum CursorLocationEnum { adUseServer = 2 }
    public enum DataTypeEnum { adInteger = 3, adDouble = 5, adDate = 7, adVarWChar = 202 }
    public enum ParameterDirectionEnum { adParamInput = 1 }

    public class Connection
    {
        SqliteConnection db;
        public string ConnectionString { get; set; } = "";
        public CursorLocationEnum CursorLocation { get; set; } = CursorLocationEnum.adUseServer;
        /// <summary>0 closed, 1 open.</summary>
        public int State => db == null ? 0 : 1;

        /// <summary>An empty string opens the ConnectionString already set.</summary>
        public void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1)
        {
            // Only the Data Source in the connection string is used. UserID, Password and Options
            // are ignored here, while ADO passes the user name and password to the provider.
            if (db != null) throw new InvalidOperationException("Operation is not allowed when the object is open.");
            if (!string.IsNullOrEmpty(ConnectionString)) this.ConnectionString = ConnectionString;
            db = Jet.Open(this.ConnectionString);
        }

        public void Close()
        {
            Live().Dispose();
            db = null;
        }

        /// <summary>
        /// Nothing is returned here. ADO's Connection.Execute returns a Recordset, so a SELECT sent
        /// through this method gives no rows back.
        /// </summary>
        public void Execute(string CommandText)
        {
            using (var c = Jet.Command(Live(), Jet.Translate(CommandText, db), null)) c.ExecuteNonQuery();
        }

        internal SqliteConnection Live() =>
            db ?? throw new InvalidOperationException("Operation is not allowed when the object is closed.");
    }

    public class Parameter
    {
        public string Name { get; set; }
        public DataTypeEnum Type { get; set; }
        public ParameterDirectionEnum Direction { get; set; }
        public int Size { get; set; }
        public object Value { get; set; }

        internal object Typed()
        {
            if (Value == null || Value is DBNull) return DBNull.Value;
            var c = System.Globalization.CultureInfo.CurrentCulture;
            switch (Type)
            {
                case DataTypeEnum.adDate: return Convert.ToDateTime(Value, c);
                case DataTypeEnum.adDouble: return Convert.ToDouble(Value, c);
                case DataTypeEnum.adInteger: return Convert.ToInt32(Value, c);
                default: return Convert.ToString(Value, c);
            }
        }
    }

    public class Parameters
    {
        readonly List<Parameter> list = new List<Parameter>();
        public int Count => list.Count;
        public void Append(Parameter Object) => list.Add(Object);
        internal IEnumerable<object> Values() => list.Select(p => p.Typed());
    }

    public class Command
    {
        public Connection ActiveConnection { get; set; }
        public string CommandText { get; set; } = "";
        public Parameters Parameters { get; } = new Parameters();

        public Parameter CreateParameter(string Name = "", DataTypeEnum Type = 0, ParameterDirectionEnum Direction = ParameterDirectionEnum.adParamInput, int Size = 0, object Value = null) =>
            new Parameter { Name = Name, Type = Type, Direction = Direction, Size = Size, Value = Value };

        /// <summary>
        /// Nothing is returned here either. ADO's Command.Execute returns a Recordset.
        /// </summary>
        public void Execute()
        {
            var db = ActiveConnection.Live();
            using (var c = Jet.Command(db, Jet.Translate(CommandText, db), Parameters.Values())) c.ExecuteNonQuery();
        }
    }

    public class Field : IConvertible
    {
        readonly Recordset rs;
        readonly int i;
        internal Field(Recordset rs, int i) { this.rs = rs; this.i = i; }

        public string Name => rs.names[i];
        public object Value { get => rs.Get(i); set => rs.Set(i, value); }
        /// <summary>The size declared for the column, as in VARCHAR(50); 0 when none is declared.</summary>
        public int DefinedSize
        {
            get
            {
                var m = Regex.Match(rs.types[i] ?? "", @"\((\d+)\)");
                return m.Success ? int.Parse(m.Groups[1].Value) : 0;
            }
        }

        // A Field used as a value (rs!x in an expression) stands for its Value.
        public override string ToString() => Convert.ToString(Value);
        public TypeCode GetTypeCode() => Convert.GetTypeCode(Value);
        bool IConvertible.ToBoolean(IFormatProvider p) => Convert.ToBoolean(Value, p);
        byte IConvertible.ToByte(IFormatProvider p) => Convert.ToByte(Value, p);
        char IConvertible.ToChar(IFormatProvider p) => Convert.ToChar(Value, p);
        DateTime IConvertible.ToDateTime(IFormatProvider p) => Convert.ToDateTime(Value, p);
        decimal IConvertible.ToDecimal(IFormatProvider p) => Convert.ToDecimal(Value, p);
        double IConvertible.ToDouble(IFormatProvider p) => Convert.ToDouble(Value, p);
        short IConvertible.ToInt16(IFormatProvider p) => Convert.ToInt16(Value, p);
        int IConvertible.ToInt32(IFormatProvider p) => Convert.ToInt32(Value, p);
        long IConvertible.ToInt64(IFormatProvider p) => Convert.ToInt64(Value, p);
        sbyte IConvertible.ToSByte(IFormatProvider p) => Convert.ToSByte(Value, p);
        float IConvertible.ToSingle(IFormatProvider p) => Convert.ToSingle(Value, p);
        string IConvertible.ToString(IFormatProvider p) => Convert.ToString(Value, p);
        object IConvertible.ToType(Type t, IFormatProvider p) => Convert.ChangeType(Value, t, p);
        ushort IConvertible.ToUInt16(IFormatProvider p) => Convert.ToUInt16(Value, p);
        uint IConvertible.ToUInt32(IFormatProvider p) => Convert.ToUInt32(Value, p);
        ulong IConvertible.ToUInt64(IFormatProvider p) => Convert.ToUInt64(Value, p);
    }

    public class Fields : IEnumerable
    {
        internal readonly List<Field> list = new List<Field>();
        public int Count => list.Count;

        /// <summary>By name (any case) or by ordinal.</summary>
        public Field this[object Index]
        {
            get
            {
                if (Index is string s)
                    return list.FirstOrDefault(f => string.Equals(f.Name, s, StringComparison.OrdinalIgnoreCase)) ??
                        throw new IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " + s);
                return list[Convert.ToInt32(Index)];
            }
        }

        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    /// <summary>
    /// Reads its rows at Open. A recordset on a single table (SELECT ... FROM table [WHERE/ORDER BY ...]) opened
    /// with an updatable lock writes back: AddNew + Update inserts, an edited row is updated by its rowid, and
    /// the saved row is read again, so an autonumber key is there after Update.
    /// </summary>
    public class Recordset
    {
        Connection conn;
        LockTypeEnum lockType;
        string table;
        List<object[]> rows;
        List<long> rowids;
        int pos;
        object[] edit;
        bool[] changed;
        bool adding;
        internal string[] names, types;

        public Fields Fields { get; private set; } = new Fields();
        public bool EOF => !adding && pos >= Rows.Count;
        /// <summary>
        /// This is the number of rows read, whatever the cursor type. ADO gives -1 for a
        /// forward-only cursor.
        /// </summary>
        public int RecordCount => Rows.Count;

        /// <summary>rs("x") and rs!x: the field; assigning sets its value.</summary>
        public object this[object Index]
        {
            get => Fields[Index];
            set => Fields[Index].Value = value;
        }

        List<object[]> Rows => rows ?? throw new InvalidOperationException("Operation is not allowed when the object is closed.");

        /// <summary>Source: Jet SQL, a table name or a Command (whose connection and parameters are used).</summary>
        public void Open(object Source, object ActiveConnection = null, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified, LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1)
        {
            if (rows != null) throw new InvalidOperationException("Operation is not allowed when the object is open.");
            // CursorType and Options are ignored, and every row is read into memory here. Unlike
            // an ADO keyset cursor, the recordset does not see rows that other connections change
            // after Open.
            IEnumerable<object> values = null;
            string sql;
            if (Source is Command cmd) { conn = cmd.ActiveConnection; sql = cmd.CommandText; values = cmd.Parameters.Values(); }
            else { conn = (Connection)ActiveConnection; sql = Convert.ToString(Source).Trim(); }
            if (!Regex.IsMatch(sql, @"^SELECT\s", RegexOptions.IgnoreCase))
                sql = "SELECT * FROM " + sql;
            var db = conn.Live();
            string q = Jet.Translate(sql, db);
            var m = Regex.Match(q, @"^SELECT\s+(?!DISTINCT\s)(?:.*?)\s+FROM\s+(""?)(\w+)\1(?:\s+(?:WHERE|ORDER|LIMIT)\s.*)?$",
                RegexOptions.IgnoreCase | RegexOptions.Singleline);
            table = m.Success && Jet.Kind(db, m.Groups[2].Value) == "table" ? m.Groups[2].Value : null;
            if (table != null) q = "SELECT _rowid_ AS __rowid, " + q.Substring(7);
            int skip = table != null ? 1 : 0;
            var list = new List<object[]>();
            rowids = new List<long>();
            using (var c = Jet.Command(db, q, values))
            using (var r = c.ExecuteReader())
            {
                int n = r.FieldCount - skip;
                names = new string[n];
                types = new string[n];
                for (int i = 0; i < n; i++) { names[i] = Jet.Name(r, i + skip); types[i] = r.GetDataTypeName(i + skip); }
                while (r.Read())
                {
                    var row = new object[n];
                    for (int i = 0; i < n; i++) row[i] = Jet.Get(r, i + skip);
                    list.Add(row);
                    if (skip == 1) rowids.Add(r.IsDBNull(0) ? 0 : r.GetInt64(0));   // an aggregate over no rows has no rowid
                }
            }
            Fields = new Fields();
            for (int i = 0; i < names.Length; i++) Fields.list.Add(new Field(this, i));
            lockType = LockType;
            rows = list;
            pos = 0;
            edit = null;
            adding = false;
        }

        object[] Current()
        {
            if (edit != null) return edit;
            if (pos >= Rows.Count)
                throw new InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
            return rows[pos];
        }

        internal object Get(int i) => Current()[i];

        internal void Set(int i, object value)
        {
            if (edit == null) { edit = (object[])Current().Clone(); changed = new bool[names.Length]; }
            edit[i] = Jet.Coerce(value, types[i]);
            changed[i] = true;
        }

        public void AddNew()
        {
            if (edit != null) Update();
            edit = Enumerable.Repeat((object)DBNull.Value, names.Length).ToArray();
            changed = new bool[names.Length];
            adding = true;
        }

        public void Update()
        {
            if (edit == null) return;
            if (table == null || (int)lockType < 2)
                throw new InvalidOperationException("Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.");
            var db = conn.Live();
            var cols = Enumerable.Range(0, names.Length).Where(i => changed[i]).ToList();
            var values = cols.Select(i => edit[i]).ToList();
            long rowid;
            if (adding)
            {
                string sql = cols.Count == 0 ? "INSERT INTO \"" + table + "\" DEFAULT VALUES" :
                    "INSERT INTO \"" + table + "\" (" + string.Join(", ", cols.Select(i => "\"" + names[i] + "\"")) + ") VALUES (" + string.Join(", ", cols.Select(i => "?")) + ")";
                using (var c = Jet.Command(db, sql, values)) c.ExecuteNonQuery();
                using (var c = Jet.Command(db, "SELECT last_insert_rowid()", null)) rowid = Convert.ToInt64(c.ExecuteScalar());
            }
            else
            {
                rowid = rowids[pos];
                values.Add(rowid);
                if (cols.Count > 0)
                    using (var c = Jet.Command(db, "UPDATE \"" + table + "\" SET " + string.Join(", ", cols.Select(i => "\"" + names[i] + "\"=?")) + " WHERE _rowid_=?", values))
                        c.ExecuteNonQuery();
            }
            // Read the saved row again: defaults, autonumber and the stored form of each value.
            var row = (object[])edit.Clone();
            using (var c = Jet.Command(db, "SELECT * FROM \"" + table + "\" WHERE _rowid_=?", new object[] { rowid }))
            using (var r = c.ExecuteReader())
                if (r.Read())
                    for (int j = 0; j < r.FieldCount; j++)
                    {
                        int i = Array.FindIndex(names, nm => string.Equals(nm, Jet.Name(r, j), StringComparison.OrdinalIgnoreCase));
                        if (i >= 0) row[i] = Jet.Get(r, j);
                    }
            if (adding) { rows.Add(row); rowids.Add(rowid); pos = rows.Count - 1; }
            else rows[pos] = row;
            edit = null;
            adding = false;
        }

        public void MoveNext()
        {
            if (edit != null) Update();
            if (pos >= Rows.Count)
                throw new InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
            pos++;
        }

        public void Close()
        {
            if (Rows != null) rows = null;
            // A pending edit or AddNew is dropped here without being saved. ADO raises an error
            // when Close is called while an edit is in progress.
            edit = null;
            adding = false;
        }
    }
}
