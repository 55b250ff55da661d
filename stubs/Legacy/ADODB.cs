// Stands in for ADODB (ActiveX Data Objects): the Connection, Recordset and Fields members that
// VeldaNix calls, on an SQLite file through Mono.Data.Sqlite. The Jet SQL the callers write is
// taken as written: outside string literals, #date# literals, UCase(), Chr(n) joined with +,
// and TRUE/FALSE are turned into their SQLite forms. A database file that does not exist yet is
// created on Open and filled from the .sql file of the same base name beside it, if there is one.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace ADODB
{
    public enum DataTypeEnum { adInteger = 3, adDouble = 5, adChar = 129, adVarChar = 200 }

    public enum CursorLocationEnum { adUseServer = 2, adUseClient = 3 }

    public class Connection
    {
        internal SqliteConnection Db;

        public void Open(string ConnectionString)
        {
            string path = null;
            foreach (var part in ConnectionString.Split(';'))
            {
                var kv = part.Split(new[] { '=' }, 2);
                var key = kv[0].Trim().ToUpperInvariant();
                if (kv.Length == 2 && (key == "DBQ" || key == "DATA SOURCE")) path = kv[1].Trim().Replace('\\', '/');
            }
            if (string.IsNullOrEmpty(path)) throw new ArgumentException("No database file named in the connection string.");
            bool isNew = !File.Exists(path);
            if (isNew && !Directory.Exists(Path.GetDirectoryName(Path.GetFullPath(path))))
                throw new DirectoryNotFoundException("No folder for the database " + path);
            Db = new SqliteConnection("Data Source=" + path + ";Version=3");
            Db.Open();
            var schema = Path.ChangeExtension(path, ".sql");
            if (isNew && File.Exists(schema)) Run(File.ReadAllText(schema));
        }

        public void Close()
        {
            if (Db != null) Db.Close();
            Db = null;
        }

        public int BeginTrans() { Run("BEGIN"); return 1; }
        public void CommitTrans() { Run("COMMIT"); }
        public void RollbackTrans() { Run("ROLLBACK"); }

        public void Execute(string CommandText, out int RecordsAffected)
        {
            RecordsAffected = Run(Jet.ToSqlite(CommandText));
        }

        int Run(string sql)
        {
            using (var cmd = new SqliteCommand(sql, Db)) return cmd.ExecuteNonQuery();
        }
    }

    public class Recordset
    {
        readonly List<object[]> rows = new List<object[]>();
        int pos;
        object[] adding;

        public Fields Fields { get; }
        public CursorLocationEnum CursorLocation { get; set; }

        public Recordset() { Fields = new Fields(this); }

        internal object[] Current { get { return adding ?? (EOF ? throw new InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.") : rows[pos]); } }

        public bool EOF { get { return pos >= rows.Count; } }

        // With a source and connection the rows are read at once; without, the appended fields
        // make an empty in-memory recordset.
        public void Open(string Source = null, Connection ActiveConnection = null)
        {
            rows.Clear();
            pos = 0;
            if (Source == null) return;
            using (var cmd = new SqliteCommand(Jet.ToSqlite(Source), ActiveConnection.Db))
            using (var reader = cmd.ExecuteReader())
            {
                for (int i = 0; i < reader.FieldCount; i++) Fields.Add(reader.GetName(i), DataTypeEnum.adVarChar);
                while (reader.Read())
                {
                    var row = new object[reader.FieldCount];
                    reader.GetValues(row);
                    rows.Add(row);
                }
            }
        }

        public void AddNew() { adding = Fields.Select(f => (object)DBNull.Value).ToArray(); }

        public void Update()
        {
            if (adding == null) return;
            rows.Add(adding);
            pos = rows.Count - 1;
            adding = null;
        }

        // "Col ASC, Col2 DESC": a stable sort of the rows, numbers by value and text without case.
        public string Sort
        {
            set
            {
                IOrderedEnumerable<object[]> sorted = null;
                foreach (var key in value.Split(','))
                {
                    var words = key.Trim().Split(' ');
                    int col = Fields.IndexOf(words[0]);
                    bool desc = words.Length > 1 && words[1].Equals("DESC", StringComparison.OrdinalIgnoreCase);
                    Func<object[], object> by = r => r[col] is string s ? (object)s.ToUpperInvariant() : r[col];
                    sorted = sorted == null ? (desc ? rows.OrderByDescending(by) : rows.OrderBy(by))
                                            : (desc ? sorted.ThenByDescending(by) : sorted.ThenBy(by));
                }
                var list = sorted.ToList();
                rows.Clear();
                rows.AddRange(list);
                pos = 0;
            }
        }

        public void MoveFirst() { pos = 0; }
        public void MoveNext() { pos++; }
        public void Close() { rows.Clear(); pos = 0; }
    }

    public class Fields : IEnumerable<Field>
    {
        readonly Recordset owner;
        readonly List<Field> list = new List<Field>();

        internal Fields(Recordset owner) { this.owner = owner; }

        public Field this[object Index]
        {
            get { return Index is string name ? list[IndexOf(name)] : list[Convert.ToInt32(Index)]; }
        }

        public void Append(string Name, DataTypeEnum Type, int DefinedSize = 0)
        {
            list.Add(new Field(owner, list.Count, Name, Type, DefinedSize));
        }

        internal void Add(string name, DataTypeEnum type)
        {
            if (IndexOf(name, false) < 0) Append(name, type);
        }

        internal int IndexOf(string name, bool required = true)
        {
            int i = list.FindIndex(f => string.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase));
            if (i < 0 && required) throw new IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " + name);
            return i;
        }

        public IEnumerator<Field> GetEnumerator() { return list.GetEnumerator(); }
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() { return list.GetEnumerator(); }
    }

    public class Field
    {
        readonly Recordset owner;
        readonly int index;
        readonly DataTypeEnum type;
        readonly int size;

        internal Field(Recordset owner, int index, string name, DataTypeEnum type, int size)
        {
            this.owner = owner; this.index = index; Name = name; this.type = type; this.size = size;
        }

        public string Name { get; }

        public object Value
        {
            get { return owner.Current[index]; }
            set
            {
                object v = value ?? DBNull.Value;
                if (v != DBNull.Value && type == DataTypeEnum.adInteger) v = Convert.ToInt32(v);
                else if (v != DBNull.Value && type == DataTypeEnum.adDouble) v = Convert.ToDouble(v);
                else if (v != DBNull.Value) v = type == DataTypeEnum.adChar ? Convert.ToString(v).PadRight(size) : Convert.ToString(v);
                owner.Current[index] = v;
            }
        }
    }

    // Turns the Jet forms the callers write into SQLite's, leaving string literals as they are.
    static class Jet
    {
        internal static string ToSqlite(string sql)
        {
            var parts = Regex.Split(sql, "('(?:[^']|'')*')");
            var sb = new StringBuilder();
            for (int i = 0; i < parts.Length; i++)
            {
                var p = parts[i];
                if (i % 2 == 1) { sb.Append(p); continue; }
                p = Regex.Replace(p, @"#([^#]*)#", m => "'" + DateTime.Parse(m.Groups[1].Value, CultureInfo.CurrentCulture).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "'");
                p = Regex.Replace(p, @"\bUCase\s*\(", "upper(", RegexOptions.IgnoreCase);
                p = Regex.Replace(p, @"\bChr\s*\(", "char(", RegexOptions.IgnoreCase);
                p = Regex.Replace(p, @"\bTRUE\b", "-1", RegexOptions.IgnoreCase);
                p = Regex.Replace(p, @"\bFALSE\b", "0", RegexOptions.IgnoreCase);
                // + joins text in Jet: next to a literal or a char() call it becomes ||.
                if (i > 0) p = Regex.Replace(p, @"^(\s*)\+", "$1||");
                if (i < parts.Length - 1) p = Regex.Replace(p, @"\+(\s*)$", "||$1");
                p = Regex.Replace(p, @"\+(\s*char\()", "||$1");
                p = Regex.Replace(p, @"(char\(\d+\)\s*)\+", "$1||");
                sb.Append(p);
            }
            return sb.ToString();
        }
    }
}
