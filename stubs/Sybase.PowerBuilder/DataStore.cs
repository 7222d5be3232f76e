// Stand-in for the PowerBuilder .NET runtime (Sybase.PowerBuilder), which can't be had: the DataStore.
// Row buffers (primary, filter, delete) with item and row status, Retrieve/Update over the transaction's ODBC
// connection (UPDATE/INSERT/DELETE generated with parameters), Find/Filter/Sort, Describe/Modify, the data
// access through .Object, SyntaxFromSQL + Create, and the events the generated code overrides.
//
// The DataWindow objects themselves are not to be had. A DataStore reads the definition of its DataObject from
// <folder>/<dataobject>.sql (folder: PBDataStore.DefinitionFolder, by default "dw" beside the application's
// assembly): the SELECT with :name retrieval arguments, after optional leading comment lines
//     -- arguments: al_art, al_mze          (order of the Retrieve arguments; default: order of first use)
//     -- table: s1000art                    (the update table; none: the DataStore does not update)
//     -- key: art, mze                      (key columns, by DataStore column name)
//     -- columns: art long, bez char(40)    (names and types, for use before the first Retrieve; a third word is
//                                           an external column's db name, e.g. XML_OrderNumber)
//     -- initial: allowed = 1               (initial values of columns in a new row)
//     -- sort: mze A, art D                 (sort criteria: Sort() and every Retrieve sort by them)
//     -- group: mze; art, lag               (group expressions, levels 1, 2... separated by ";")
//     -- compute: cf_x = if(a > 0, a, 0)    (a computed column, one a line; "cf_x char(10) = ..." gives its type)
// Retrieve with one array where several arguments are declared spreads it over them; with one, it is an IN list.
// Column names are the result columns in lower case (PowerBuilder's default table_column where the SELECT
// aliases them so); the database column of an update is the name without a leading "<table>_".
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Odbc;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Text.RegularExpressions;

namespace Sybase.PowerBuilder
{
    /// <summary>What the generated code casts DataStores to for RowsCopy/RowsMove/ShareData targets.</summary>
    public interface IPBDataStore
    {
    }

    /// <summary>
    /// dw.Object: a path of DataWindow properties (Object.DataWindow.Table.Select) or column data
    /// (Object.col.Primary, Object.col[row]); reading a leaf describes it, assigning one modifies it.
    /// </summary>
    public class PBExtObject
    {
        private readonly WinWebDataWindowCommon.PBDataStore owner;
        private readonly string path;

        internal PBExtObject(WinWebDataWindowCommon.PBDataStore owner, string path)
        {
            this.owner = owner;
            this.path = path;
        }

        private string Child(string name) { return string.IsNullOrEmpty(path) ? name : path + "." + name; }

        public PBAny this[PBString name, PBBoolean leaf]
        {
            get
            {
                string p = Child(name.Value);
                if (!leaf.Value) return new PBAny(new PBExtObject(owner, p));
                return owner.ObjectValue(p);
            }
        }

        public PBAny this[PBString name]
        {
            get { return this[name, new PBBoolean(true)]; }
            set { owner.ObjectAssign(Child(name.Value), value); }
        }

        /// <summary>Object.column[rows] in a buffer (1 primary, 2 filter, 3 delete).</summary>
        public PBAny this[PBString name, PBUInt buffer, PBArray rows, PBBoolean leaf = default(PBBoolean)]
        {
            get { return owner.ObjectRows(Child(name.Value), buffer.Value, rows); }
            set { owner.ObjectSetRows(Child(name.Value), buffer.Value, rows, value); }
        }

        public PBExtObject datawindow { get { return new PBExtObject(owner, Child("datawindow")); } }

        public PBExtObject table { get { return new PBExtObject(owner, Child("table")); } }

        public PBString select
        {
            get { return owner.ObjectValue(Child("select")).Value is PBString ? (PBString)owner.ObjectValue(Child("select")).Value : PBString.NullValue; }
            set { owner.ObjectAssign(Child("select"), value); }
        }

        /// <summary>The DataStore whose Object this is.</summary>
        public static explicit operator PBPowerObject(PBExtObject obj)
        {
            return obj == null ? null : obj.owner;
        }

        /// <summary>A DataWindow object (dwo) as a property path of its DataWindow.</summary>
        public static explicit operator PBExtObject(WinWebDataWindowCommon.PBDWObject dwo)
        {
            return dwo == null ? null : new PBExtObject(dwo.Owner, dwo.Name.Value);
        }
    }
}

namespace Sybase.PowerBuilder.WinWebDataWindowCommon
{
    /// <summary>A nonvisual DataWindow: rows of a DataWindow object, retrieved from and saved to the database.</summary>
    public class PBDataStore : PBNonVisualObject, IPBDataStore
    {
        // ---- definition and buffers -------------------------------------------------------------------------

        internal sealed class Column
        {
            public string Name;
            public string DbName;
            public string Type = "char(255)";
            public bool Key;
            public bool Update = true;
            public string Tag = "";
            public string Initial;
            public DWExpression Compute;
            public Type Clr { get { return ClrType(Type); } }
        }

        internal sealed class Row
        {
            public object[] Values;
            public object[] Original;
            public bool[] Modified;
            public bool IsNew;
            public bool IsModified;
        }

        internal sealed class Buffers
        {
            public List<Column> Columns = new List<Column>();
            public List<Row> Primary = new List<Row>();
            public List<Row> Filtered = new List<Row>();
            public List<Row> Deleted = new List<Row>();
        }

        /// <summary>The folder of the DataWindow definitions (&lt;dataobject&gt;.sql).</summary>
        public static string DefinitionFolder;

        private Buffers data = new Buffers();
        private string dataObject = "";
        private string select = "";
        private List<string> arguments = new List<string>();
        private string updateTable = "";
        private bool columnsKnown;
        private string filter = "";
        private string sort = "";
        private List<DWExpression[]> groups = new List<DWExpression[]>();
        private PBTransaction transaction;
        private int currentRow;

        public PBDataStore()
        {
            for (Type t = GetType(); t != null && t != typeof(PBDataStore); t = t.BaseType)
            {
                PBFieldInfoCollectionAttribute fields = (PBFieldInfoCollectionAttribute)t.GetCustomAttributes(typeof(PBFieldInfoCollectionAttribute), false).FirstOrDefault();
                string name = fields == null ? null : fields.GetValue("DataObject") as string;
                if (!string.IsNullOrEmpty(name)) { DataObject = new PBString(name); break; }
            }
        }

        public override PBObjectValue TypeOf() { return new PBObjectValue(PBObject.datastore); }

        /// <summary>The DataWindow object: setting it loads its definition and empties the buffers.</summary>
        public PBString DataObject
        {
            get { return new PBString(dataObject); }
            set
            {
                dataObject = value.Value ?? "";
                data = new Buffers();
                select = "";
                arguments = new List<string>();
                updateTable = "";
                columnsKnown = false;
                filter = sort = "";
                groups = new List<DWExpression[]>();
                if (dataObject.Length > 0) LoadDefinition(dataObject);
            }
        }

        public PBExtObject Object { get { return new PBExtObject(this, ""); } }

        private static readonly HashSet<string> missingDefinitions = new HashSet<string>();

        private static string FindDefinitionFile(string name)
        {
            List<string> folders = new List<string>();
            if (!string.IsNullOrEmpty(DefinitionFolder)) folders.Add(DefinitionFolder);
            // beside the application's assembly (where it was loaded from, also when it runs from a shadow copy)
            foreach (Assembly a in new[] { PBSessionBase.MainAssembly, Assembly.GetEntryAssembly(), typeof(PBDataStore).Assembly })
            {
                if (a == null) continue;
                try { folders.Add(Path.Combine(Path.GetDirectoryName(new Uri(a.CodeBase).LocalPath), "dw")); } catch (Exception e) when (e is UriFormatException || e is NotSupportedException || e is InvalidOperationException) { }
                if (!string.IsNullOrEmpty(a.Location)) folders.Add(Path.Combine(Path.GetDirectoryName(a.Location), "dw"));
            }
            folders.Add(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dw"));
            foreach (string folder in folders)
            {
                string file = Path.Combine(folder, name + ".sql");
                if (File.Exists(file)) return file;
                if (Directory.Exists(folder))
                {
                    string found = Directory.GetFiles(folder, "*.sql").FirstOrDefault(f => string.Equals(Path.GetFileNameWithoutExtension(f), name, StringComparison.OrdinalIgnoreCase));
                    if (found != null) return found;
                }
            }
            return null;
        }

        private void LoadDefinition(string name)
        {
            string file = FindDefinitionFile(name);
            if (file == null)
            {
                lock (missingDefinitions)
                    if (missingDefinitions.Add(name.ToLowerInvariant()))
                        Console.Error.WriteLine("DataStore: no definition " + name + ".sql for the DataObject " + name + " (it stays without columns and SELECT)");
                return;
            }
            StringBuilder sql = new StringBuilder();
            List<string> keys = new List<string>();
            bool header = true;
            foreach (string raw in File.ReadAllLines(file))
            {
                string line = raw.Trim();
                if (header && line.StartsWith("--"))
                {
                    Match m = Regex.Match(line, @"^--\s*(\w+)\s*:\s*(.*)$");
                    if (!m.Success) continue;
                    string value = m.Groups[2].Value.Trim();
                    switch (m.Groups[1].Value.ToLowerInvariant())
                    {
                        case "arguments": arguments = SplitList(value); break;
                        case "table": updateTable = value; break;
                        case "key": keys = SplitList(value); break;
                        case "columns":
                            foreach (string c in SplitTopLevel(value))
                            {
                                string[] parts = c.Trim().Split(new[] { ' ' }, 3, StringSplitOptions.RemoveEmptyEntries);
                                if (parts.Length == 0) continue;
                                data.Columns.Insert(data.Columns.Count(x => x.Compute == null), new Column { Name = parts[0].ToLowerInvariant(), Type = parts.Length > 1 ? parts[1].Trim().ToLowerInvariant() : "char(255)", DbName = parts.Length > 2 ? parts[2].Trim() : null });
                            }
                            columnsKnown = data.Columns.Count(c => c.Compute == null) > 0;
                            break;
                        case "initial":
                            foreach (string c in SplitList(value))
                            {
                                string[] parts = c.Split('=');
                                Column ic = data.Columns.FirstOrDefault(x => x.Name == parts[0].Trim().ToLowerInvariant());
                                if (ic != null) ic.Initial = parts[1].Trim();
                            }
                            break;
                        case "sort": sort = value; break;
                        case "group": groups = value.Split(';').Select(g => SplitTopLevel(g).Select(x => DWExpression.Parse(x)).ToArray()).ToList(); break;
                        case "compute":
                            Match cm = Regex.Match(value, @"^(\w+)\s*([^=]*?)\s*=\s*(.*)$");
                            if (!cm.Success) break;
                            data.Columns.Add(new Column { Name = cm.Groups[1].Value.ToLowerInvariant(), DbName = cm.Groups[1].Value.ToLowerInvariant(), Type = cm.Groups[2].Value.Length > 0 ? cm.Groups[2].Value.ToLowerInvariant() : "number", Update = false, Compute = DWExpression.Parse(cm.Groups[3].Value) });
                            break;
                    }
                    continue;
                }
                if (header && line.Length == 0) continue;
                header = false;
                sql.AppendLine(raw);
            }
            select = sql.ToString().Trim().TrimEnd(';');
            if (arguments.Count == 0) arguments = ArgumentNames(select);
            pendingKeys = keys;
            ApplyColumnNames();
        }

        private List<string> pendingKeys = new List<string>();

        /// <summary>Sets db names, keys and update flags once the columns are known.</summary>
        private void ApplyColumnNames()
        {
            string prefix = string.IsNullOrEmpty(updateTable) ? null : updateTable.ToLowerInvariant() + "_";
            foreach (Column c in data.Columns)
            {
                if (c.DbName == null)
                    c.DbName = prefix != null && c.Name.StartsWith(prefix) ? c.Name.Substring(prefix.Length) : c.Name;
                if (pendingKeys.Any(k => string.Equals(k, c.Name, StringComparison.OrdinalIgnoreCase))) c.Key = true;
            }
        }

        private static List<string> SplitList(string value)
        {
            return value.Split(',').Select(x => x.Trim()).Where(x => x.Length > 0).ToList();
        }

        private static List<string> SplitTopLevel(string value)
        {
            List<string> parts = new List<string>();
            int depth = 0, start = 0;
            for (int i = 0; i < value.Length; i++)
            {
                if (value[i] == '(') depth++;
                else if (value[i] == ')') depth--;
                else if (value[i] == ',' && depth == 0) { parts.Add(value.Substring(start, i - start)); start = i + 1; }
            }
            parts.Add(value.Substring(start));
            return parts;
        }

        private static readonly Regex ArgumentPattern = new Regex(@"'(?:[^']|'')*'|(?<![:\w]):([A-Za-z_]\w*)");

        private static List<string> ArgumentNames(string sql)
        {
            List<string> names = new List<string>();
            foreach (Match m in ArgumentPattern.Matches(sql ?? ""))
                if (m.Groups[1].Success && !names.Contains(m.Groups[1].Value.ToLowerInvariant())) names.Add(m.Groups[1].Value.ToLowerInvariant());
            return names;
        }

        internal static Type ClrType(string type)
        {
            string t = (type ?? "").ToLowerInvariant();
            if (t.StartsWith("char") || t.StartsWith("string") || t.StartsWith("varchar")) return typeof(string);
            if (t.StartsWith("datetime") || t.StartsWith("timestamp")) return typeof(DateTime);
            if (t.StartsWith("date")) return typeof(DateTime);
            if (t.StartsWith("time")) return typeof(TimeSpan);
            if (t.StartsWith("blob")) return typeof(byte[]);
            return typeof(decimal);
        }

        private static string TypeName(Type t, int size)
        {
            if (t == typeof(string)) return "char(" + (size > 0 && size < 100000 ? size : 255) + ")";
            if (t == typeof(DateTime)) return "datetime";
            if (t == typeof(TimeSpan)) return "time";
            if (t == typeof(byte[])) return "blob";
            if (t == typeof(int) || t == typeof(long) || t == typeof(short) || t == typeof(byte)) return "long";
            if (t == typeof(decimal)) return "decimal(4)";
            return "number";
        }

        /// <summary>A value as a column of that type holds it (string, decimal, DateTime, TimeSpan, byte[]; null).</summary>
        internal static object Normalize(object v, Type clr)
        {
            v = PBConvert.Clr(v);
            if (v == null || v is DBNull) return null;
            try
            {
                if (clr == typeof(string)) return v is DateTime ? ((DateTime)v).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) : DWExpression.ToText(v is decimal || v is double || v is float || v is int || v is long || v is short ? (object)Convert.ToDecimal(v, CultureInfo.InvariantCulture) : v);
                if (clr == typeof(decimal))
                {
                    if (v is bool) return (bool)v ? 1m : 0m;
                    if (v is string) return DWExpression.ToNumber(v);
                    if (v is char) return (decimal)(char)v;
                    return Convert.ToDecimal(v, CultureInfo.InvariantCulture);
                }
                if (clr == typeof(DateTime))
                {
                    if (v is TimeSpan) return DateTime.MinValue.Add((TimeSpan)v);
                    return DWExpression.ToDate(v);
                }
                if (clr == typeof(TimeSpan))
                {
                    if (v is DateTime) return ((DateTime)v).TimeOfDay;
                    TimeSpan ts;
                    return TimeSpan.TryParse(v.ToString(), CultureInfo.InvariantCulture, out ts) ? ts : (object)null;
                }
            }
            catch (Exception e) when (e is FormatException || e is InvalidCastException || e is OverflowException)
            {
                return null;
            }
            return v;
        }

        // ---- columns ------------------------------------------------------------------------------------------

        /// <summary>Learns the columns from the SELECT's result (run without rows) where they are not known yet.</summary>
        private void EnsureColumns()
        {
            if (columnsKnown || transaction == null || !transaction.IsConnected || string.IsNullOrEmpty(select)) return;
            try
            {
                List<object> values;
                string sql = BindArguments(select, new object[0], out values);
                using (OdbcCommand cmd = transaction.NewCommand("SELECT * FROM (" + sql + ") pb_dw WHERE 1 = 0", values))
                using (OdbcDataReader reader = cmd.ExecuteReader())
                    TakeColumns(reader);
            }
            catch (OdbcException)
            {
            }
        }

        private void TakeColumns(IDataReader reader)
        {
            DataTable schema = null;
            try { schema = reader.GetSchemaTable(); } catch (Exception) { }
            List<Column> columns = new List<Column>();
            for (int i = 0; i < reader.FieldCount; i++)
            {
                int size = 0;
                if (schema != null && i < schema.Rows.Count && schema.Columns.Contains("ColumnSize") && !(schema.Rows[i]["ColumnSize"] is DBNull))
                    size = Convert.ToInt32(schema.Rows[i]["ColumnSize"]);
                Column old = data.Columns.FirstOrDefault(c => string.Equals(c.Name, reader.GetName(i), StringComparison.OrdinalIgnoreCase));
                columns.Add(new Column
                {
                    Name = reader.GetName(i).ToLowerInvariant(),
                    Type = old != null ? old.Type : TypeName(reader.GetFieldType(i), size),
                    Key = old != null && old.Key,
                    Update = old == null || old.Update,
                    Tag = old != null ? old.Tag : ""
                });
            }
            foreach (Column c in data.Columns.Where(c => c.Compute != null)) columns.Add(c);
            if (data.Columns.Count(c => c.Compute == null) == 0 || data.Primary.Count + data.Filtered.Count + data.Deleted.Count == 0)
            {
                data.Columns = columns;
                columnsKnown = true;
                ApplyColumnNames();
            }
        }

        internal int ColumnIndex(object column)
        {
            column = PBConvert.Clr(column);
            if (column == null) return -1;
            if (column is string)
            {
                string name = ((string)column).Trim();
                if (name.StartsWith("#")) { int n; return int.TryParse(name.Substring(1), out n) && n >= 1 && n <= data.Columns.Count ? n - 1 : -1; }
                EnsureColumns();
                return data.Columns.FindIndex(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));
            }
            try
            {
                int n = Convert.ToInt32(column, CultureInfo.InvariantCulture);
                return n >= 1 && n <= data.Columns.Count ? n - 1 : -1;
            }
            catch (Exception e) when (e is FormatException || e is InvalidCastException || e is OverflowException)
            {
                return -1;
            }
        }

        private Row NewRow()
        {
            int n = data.Columns.Count;
            Row r = new Row { Values = new object[n], Original = new object[n], Modified = new bool[n], IsNew = true };
            for (int i = 0; i < n; i++)
                if (data.Columns[i].Initial != null) r.Values[i] = Convert.ChangeType(data.Columns[i].Initial, data.Columns[i].Clr, CultureInfo.InvariantCulture);
            return r;
        }

        private static void Widen(Row row, int count)
        {
            if (row.Values.Length >= count) return;
            object[] v = row.Values, o = row.Original; bool[] m = row.Modified;
            Array.Resize(ref v, count); Array.Resize(ref o, count); Array.Resize(ref m, count);
            row.Values = v; row.Original = o; row.Modified = m;
        }

        private List<Row> BufferOf(PBDWBufferValue buffer)
        {
            PBDWBuffer b = ReferenceEquals(buffer, null) || buffer.IsNull ? PBDWBuffer.Primary : (PBDWBuffer)buffer;
            return b == PBDWBuffer.Filter ? data.Filtered : b == PBDWBuffer.Delete ? data.Deleted : data.Primary;
        }

        private List<Row> BufferOf(int buffer)
        {
            return buffer == 2 ? data.Filtered : buffer == 3 ? data.Deleted : data.Primary;
        }

        private Row RowAt(List<Row> buffer, long row)
        {
            return row >= 1 && row <= buffer.Count ? buffer[(int)row - 1] : null;
        }

        private object ValueOf(Row row, int col, bool original, int rowNumber)
        {
            Column c = data.Columns[col];
            if (c.Compute != null) return c.Compute.Evaluate(name => ColumnValue(row, name, rowNumber), rowNumber);
            Widen(row, data.Columns.Count);
            return original ? row.Original[col] : row.Values[col];
        }

        private object ColumnValue(Row row, string name, int rowNumber)
        {
            if (name.StartsWith("for group ")) return GroupRows(row, rowNumber, int.Parse(name.Substring(10), CultureInfo.InvariantCulture));
            int col = ColumnIndex(name);
            if (col < 0 && name.Contains(".")) col = ColumnIndex(name.Substring(name.LastIndexOf('.') + 1)); // table.column
            if (col < 0) throw new FormatException("Unknown column " + name);
            return ValueOf(row, col, false, rowNumber);
        }

        private object Item(long row, object column, PBDWBufferValue buffer, bool original)
        {
            Row r = RowAt(BufferOf(buffer), row);
            int col = ColumnIndex(column);
            if (r == null || col < 0) return null;
            return ValueOf(r, col, original, (int)row);
        }

        // ---- items --------------------------------------------------------------------------------------------

        public virtual PBString GetItemString(PBLong row, PBAny column) { return GetItemString(row, column, new PBDWBufferValue(PBDWBuffer.Primary), false); }
        public virtual PBString GetItemString(PBLong row, PBAny column, PBDWBufferValue buffer, PBBoolean original)
        {
            object v = Item(row.Value, column, buffer, original.Value);
            return v == null ? PBString.NullValue : new PBString(Normalize(v, typeof(string)) as string);
        }

        public virtual PBDouble GetItemNumber(PBLong row, PBAny column) { return GetItemNumber(row, column, new PBDWBufferValue(PBDWBuffer.Primary), false); }
        public virtual PBDouble GetItemNumber(PBLong row, PBAny column, PBDWBufferValue buffer, PBBoolean original)
        {
            decimal? d = DWExpression.ToNumber(Item(row.Value, column, buffer, original.Value));
            return d.HasValue ? new PBDouble((double)d.Value) : PBDouble.NullValue;
        }

        public virtual PBDecimal GetItemDecimal(PBLong row, PBAny column) { return GetItemDecimal(row, column, new PBDWBufferValue(PBDWBuffer.Primary), false); }
        public virtual PBDecimal GetItemDecimal(PBLong row, PBAny column, PBDWBufferValue buffer, PBBoolean original)
        {
            decimal? d = DWExpression.ToNumber(Item(row.Value, column, buffer, original.Value));
            return d.HasValue ? new PBDecimal(d.Value) : PBDecimal.NullValue;
        }

        public virtual PBDateTime GetItemDateTime(PBLong row, PBAny column) { return GetItemDateTime(row, column, new PBDWBufferValue(PBDWBuffer.Primary), false); }
        public virtual PBDateTime GetItemDateTime(PBLong row, PBAny column, PBDWBufferValue buffer, PBBoolean original)
        {
            DateTime? d = Normalize(Item(row.Value, column, buffer, original.Value), typeof(DateTime)) as DateTime?;
            return d.HasValue ? new PBDateTime(d.Value) : PBDateTime.NullValue;
        }

        public virtual PBDate GetItemDate(PBLong row, PBAny column) { return GetItemDate(row, column, new PBDWBufferValue(PBDWBuffer.Primary), false); }
        public virtual PBDate GetItemDate(PBLong row, PBAny column, PBDWBufferValue buffer, PBBoolean original)
        {
            DateTime? d = Normalize(Item(row.Value, column, buffer, original.Value), typeof(DateTime)) as DateTime?;
            return d.HasValue ? new PBDate(d.Value.Date) : PBDate.NullValue;
        }

        public virtual PBTime GetItemTime(PBLong row, PBAny column) { return GetItemTime(row, column, new PBDWBufferValue(PBDWBuffer.Primary), false); }
        public virtual PBTime GetItemTime(PBLong row, PBAny column, PBDWBufferValue buffer, PBBoolean original)
        {
            TimeSpan? t = Normalize(Item(row.Value, column, buffer, original.Value), typeof(TimeSpan)) as TimeSpan?;
            return t.HasValue ? new PBTime(t.Value) : PBTime.NullValue;
        }

        /// <summary>The value of a column in the primary buffer, whatever its type.</summary>
        public virtual PBAny GetItem(PBLong row, PBAny column)
        {
            return ToPB(Item(row.Value, column, new PBDWBufferValue(PBDWBuffer.Primary), false));
        }

        private static PBAny ToPB(object v)
        {
            if (v == null) return PBAny.NullValue;
            if (v is string) return new PBAny(new PBString((string)v));
            if (v is decimal) return new PBAny(new PBDecimal((decimal)v));
            if (v is DateTime) return new PBAny(new PBDateTime((DateTime)v));
            if (v is TimeSpan) return new PBAny(new PBTime((TimeSpan)v));
            if (v is bool) return new PBAny(new PBBoolean((bool)v));
            if (v is byte[]) return new PBAny(new PBBlob((byte[])v));
            return new PBAny(v);
        }

        /// <summary>Sets a value in the primary buffer: 1, or -1 for a row or column that isn't there.</summary>
        public virtual PBInt SetItem(PBLong row, PBAny column, PBAny value)
        {
            Row r = RowAt(data.Primary, row.Value);
            int col = ColumnIndex(column);
            if (r == null || col < 0 || data.Columns[col].Compute != null) return new PBInt(-1);
            Widen(r, data.Columns.Count);
            r.Values[col] = Normalize(value.Value, data.Columns[col].Clr);
            r.Modified[col] = true;
            r.IsModified = true;
            return new PBInt(1);
        }

        public virtual PBDWItemStatusValue GetItemStatus(PBLong row, PBAny column, PBDWBufferValue buffer)
        {
            Row r = RowAt(BufferOf(buffer), row.Value);
            if (r == null) return new PBDWItemStatusValue();
            object c = PBConvert.Clr(column);
            bool wholeRow = c == null || (!(c is string) && Convert.ToInt32(c, CultureInfo.InvariantCulture) == 0);
            if (wholeRow)
                return new PBDWItemStatusValue(r.IsNew ? (r.IsModified ? PBDWItemStatus.NewModified : PBDWItemStatus.New)
                                                       : (r.IsModified ? PBDWItemStatus.DataModified : PBDWItemStatus.NotModified));
            int col = ColumnIndex(column);
            if (col < 0) return new PBDWItemStatusValue();
            Widen(r, data.Columns.Count);
            return new PBDWItemStatusValue(r.Modified[col] ? PBDWItemStatus.DataModified : PBDWItemStatus.NotModified);
        }

        /// <summary>Sets the status of a row (column 0) or of one column, as PowerBuilder allows the changes.</summary>
        public virtual PBInt SetItemStatus(PBLong row, PBAny column, PBDWBufferValue buffer, PBDWItemStatusValue status)
        {
            Row r = RowAt(BufferOf(buffer), row.Value);
            if (r == null || ReferenceEquals(status, null) || status.IsNull) return new PBInt(-1);
            PBDWItemStatus s = status;
            object c = PBConvert.Clr(column);
            bool wholeRow = c == null || (!(c is string) && Convert.ToInt32(c, CultureInfo.InvariantCulture) == 0);
            Widen(r, data.Columns.Count);
            if (wholeRow)
            {
                switch (s)
                {
                    case PBDWItemStatus.NotModified:
                        r.IsNew = false; r.IsModified = false;
                        for (int i = 0; i < r.Modified.Length; i++) { r.Modified[i] = false; r.Original[i] = r.Values[i]; }
                        break;
                    case PBDWItemStatus.DataModified:
                        r.IsNew = false; r.IsModified = true;
                        for (int i = 0; i < r.Modified.Length; i++) if (data.Columns[i].Update && data.Columns[i].Compute == null) r.Modified[i] = true;
                        break;
                    case PBDWItemStatus.New: r.IsNew = true; r.IsModified = false; break;
                    case PBDWItemStatus.NewModified: r.IsNew = true; r.IsModified = true; break;
                }
                return new PBInt(1);
            }
            int col = ColumnIndex(column);
            if (col < 0) return new PBInt(-1);
            r.Modified[col] = s == PBDWItemStatus.DataModified || s == PBDWItemStatus.NewModified;
            if (!r.Modified[col]) r.Original[col] = r.Values[col];
            r.IsModified = r.Modified.Any(m => m) || (r.IsModified && r.IsNew);
            return new PBInt(1);
        }

        // ---- rows ---------------------------------------------------------------------------------------------

        public virtual PBLong RowCount() { return new PBLong(data.Primary.Count); }
        public virtual PBLong FilteredCount() { return new PBLong(data.Filtered.Count); }
        public virtual PBLong DeletedCount() { return new PBLong(data.Deleted.Count); }
        public virtual PBLong ModifiedCount() { return new PBLong(data.Primary.Concat(data.Filtered).Count(r => r.IsModified)); }
        public virtual PBString GetText() { return new PBString(""); }
        public virtual PBString GetColumnName() { return new PBString(""); }
        /// <summary>The first row from row on that starts a group at level (row 1 always does); 0 for none, -1 on error.</summary>
        public virtual PBLong FindGroupChange(PBLong row, PBInt level)
        {
            if (row.Value < 1 || level.Value < 1 || level.Value > groups.Count) return new PBLong(-1);
            try
            {
                for (long i = row.Value; i <= data.Primary.Count; i++)
                    if (GroupStarts((int)i - 1, level.Value)) return new PBLong(i);
            }
            catch (FormatException)
            {
                return new PBLong(-1);
            }
            return new PBLong(0);
        }

        /// <summary>Whether the primary row at index starts a group at level: a group value of levels 1..level differs from the row before.</summary>
        private bool GroupStarts(int index, int level)
        {
            if (index == 0) return true;
            foreach (DWExpression e in groups.Take(level).SelectMany(g => g))
            {
                object a = e.Evaluate(Columns(data.Primary[index - 1], index), index), b = e.Evaluate(Columns(data.Primary[index], index + 1), index + 1);
                if (a == null ? b != null : b == null || DWExpression.Compare(a, b) != 0) return true;
            }
            return false;
        }

        /// <summary>The rows (with their numbers) of the group at level that holds the primary row rowNumber.</summary>
        private List<KeyValuePair<Func<string, object>, int>> GroupRows(Row row, int rowNumber, int level)
        {
            if (level < 1 || level > groups.Count) throw new FormatException("No group " + level);
            if (rowNumber < 1 || rowNumber > data.Primary.Count || data.Primary[rowNumber - 1] != row)
                return new List<KeyValuePair<Func<string, object>, int>> { new KeyValuePair<Func<string, object>, int>(Columns(row, rowNumber), rowNumber) };
            int first = rowNumber - 1, end = rowNumber;
            while (!GroupStarts(first, level)) first--;
            while (end < data.Primary.Count && !GroupStarts(end, level)) end++;
            return Enumerable.Range(first, end - first).Select(i => new KeyValuePair<Func<string, object>, int>(Columns(data.Primary[i], i + 1), i + 1)).ToList();
        }

        public virtual PBLong GetRow() { return new PBLong(data.Primary.Count == 0 ? 0 : Math.Max(1, Math.Min(currentRow, data.Primary.Count))); }
        public virtual PBInt SetRow(PBLong row) { if (RowAt(data.Primary, row.Value) == null) return new PBInt(-1); currentRow = row.Value; return new PBInt(1); }

        /// <summary>Inserts an empty row before row (0: at the end); its number, or -1.</summary>
        private PBLong InsertRowAt(PBLong row)
        {
            EnsureColumns();
            long before = row.Value;
            if (before < 0 || before > data.Primary.Count + 1) return new PBLong(-1);
            Row r = NewRow();
            int index = before == 0 ? data.Primary.Count : (int)before - 1;
            data.Primary.Insert(index, r);
            currentRow = index + 1;
            return new PBLong(index + 1);
        }

        public virtual PBLong InsertRow(PBLong row)
        {
            return InsertRowAt(row);
        }

        /// <summary>Moves a row to the delete buffer (rows never saved are dropped); 1 or -1.</summary>
        public virtual PBInt DeleteRow(PBLong row)
        {
            long n = row.Value == 0 ? Math.Max(1, Math.Min(currentRow, data.Primary.Count)) : row.Value;
            Row r = RowAt(data.Primary, n);
            if (r == null) return new PBInt(-1);
            data.Primary.Remove(r);
            if (!r.IsNew) data.Deleted.Add(r);
            return new PBInt(1);
        }

        private PBInt ResetBuffers()
        {
            data.Primary.Clear();
            data.Filtered.Clear();
            data.Deleted.Clear();
            return new PBInt(1);
        }

        public virtual PBInt Reset()
        {
            return ResetBuffers();
        }

        /// <summary>Marks every row unmodified and forgets the deleted rows (what a successful Update does).</summary>
        private PBInt ResetFlags()
        {
            data.Deleted.Clear();
            foreach (Row r in data.Primary.Concat(data.Filtered))
            {
                Widen(r, data.Columns.Count);
                r.IsNew = false; r.IsModified = false;
                for (int i = 0; i < r.Values.Length; i++) { r.Modified[i] = false; r.Original[i] = r.Values[i]; }
            }
            return new PBInt(1);
        }

        public virtual PBInt ResetUpdate()
        {
            return ResetFlags();
        }

        public virtual PBLong GetNextModified(PBLong row, PBDWBufferValue buffer)
        {
            List<Row> rows = BufferOf(buffer);
            for (long i = Math.Max(0, row.Value); i < rows.Count; i++)
                if (rows[(int)i].IsModified) return new PBLong(i + 1);
            return new PBLong(0);
        }

        private Row Copy(Row r)
        {
            return new Row { Values = (object[])r.Values.Clone(), Original = (object[])r.Original.Clone(), Modified = (bool[])r.Modified.Clone(), IsNew = r.IsNew, IsModified = r.IsModified };
        }

        private PBInt Transfer(PBLong start, PBLong end, PBDWBufferValue buffer, IPBDataStore target, PBLong before, PBDWBufferValue targetBuffer, bool move)
        {
            PBDataStore to = target as PBDataStore;
            List<Row> from = BufferOf(buffer);
            if (to == null || start.Value < 1 || end.Value < start.Value || start.Value > from.Count) return new PBInt(-1);
            int last = (int)Math.Min(end.Value, from.Count);
            List<Row> rows = from.GetRange((int)start.Value - 1, last - (int)start.Value + 1);
            List<Row> into = to.BufferOf(targetBuffer);
            bool sameData = to.data == data;
            List<Row> placed = new List<Row>();
            foreach (Row r in rows)
            {
                Row n = move && sameData ? r : Copy(r);
                if (!sameData) { n.IsNew = true; n.IsModified = true; for (int i = 0; i < n.Modified.Length; i++) n.Modified[i] = n.Values[i] != null; }
                placed.Add(n);
            }
            if (move) foreach (Row r in rows) from.Remove(r);
            int index = before.Value < 1 || before.Value > into.Count ? into.Count : (int)before.Value - 1;
            into.InsertRange(index, placed);
            return new PBInt(1);
        }

        public virtual PBInt RowsCopy(PBLong start, PBLong end, PBDWBufferValue buffer, IPBDataStore target, PBLong before, PBDWBufferValue targetBuffer)
        {
            return Transfer(start, end, buffer, target, before, targetBuffer, false);
        }

        public virtual PBInt RowsMove(PBLong start, PBLong end, PBDWBufferValue buffer, IPBDataStore target, PBLong before, PBDWBufferValue targetBuffer)
        {
            return Transfer(start, end, buffer, target, before, targetBuffer, true);
        }

        public virtual PBInt RowsDiscard(PBLong start, PBLong end, PBDWBufferValue buffer)
        {
            List<Row> rows = BufferOf(buffer);
            if (start.Value < 1 || end.Value < start.Value || start.Value > rows.Count) return new PBInt(-1);
            int last = (int)Math.Min(end.Value, rows.Count);
            rows.RemoveRange((int)start.Value - 1, last - (int)start.Value + 1);
            return new PBInt(1);
        }

        /// <summary>The target works on this DataStore's buffers from now on.</summary>
        public virtual PBInt ShareData(IPBDataStore target)
        {
            PBDataStore to = target as PBDataStore;
            if (to == null) return new PBInt(-1);
            to.data = data;
            to.columnsKnown = columnsKnown;
            return new PBInt(1);
        }

        public virtual PBInt ShareData(IPBDataWindowControl target)
        {
            return ShareData(target as IPBDataStore);
        }

        public virtual PBInt ShareDataOff()
        {
            data = new Buffers { Columns = data.Columns.ToList() };
            return new PBInt(1);
        }

        /// <summary>Rows of tab-separated values, one a line, appended to the primary buffer; the count, or -1.</summary>
        private PBLong ImportText(PBString text)
        {
            if (text.IsNull) return new PBLong(-1);
            EnsureColumns();
            int count = 0;
            foreach (string line in text.Value.Replace("\r\n", "\n").Split('\n'))
            {
                if (line.Length == 0) continue;
                string[] fields = line.Split('\t');
                Row r = NewRow();
                for (int i = 0; i < fields.Length && i < data.Columns.Count; i++)
                {
                    r.Values[i] = fields[i].Length == 0 ? null : Normalize(fields[i], data.Columns[i].Clr);
                    r.Modified[i] = r.Values[i] != null;
                }
                r.IsModified = true;
                data.Primary.Add(r);
                count++;
            }
            return new PBLong(count);
        }

        public virtual PBLong ImportString(PBString text)
        {
            return ImportText(text);
        }

        /// <summary>
        /// The save-as type is ignored in this stub: the text is always read as tab-separated
        /// lines, unlike PowerBuilder, which also imports CSV and XML by that type.
        /// </summary>
        public virtual PBLong ImportString(PBSaveAsTypeValue type, PBString text)
        {
            return ImportText(text);
        }

        /// <summary>
        /// The type and the further arguments (start and end row, start and end column, DataWindow
        /// start column) are ignored in this stub: the whole file is read as tab-separated text,
        /// unlike PowerBuilder, which imports by the type and only the rows and columns asked for.
        /// </summary>
        public virtual PBLong ImportFile(PBSaveAsTypeValue type, PBString file, params PBAny[] rest)
        {
            if (file.IsNull || !File.Exists(file.Value)) return new PBLong(-1);
            return ImportText(new PBString(File.ReadAllText(file.Value, Encoding.Default)));
        }

        public virtual PBLong ImportFile(PBString file)
        {
            return ImportFile(new PBSaveAsTypeValue(PBSaveAsType.Text), file);
        }

        // ---- find, filter, sort -------------------------------------------------------------------------------

        private Func<string, object> Columns(Row r, int rowNumber)
        {
            return name => ColumnValue(r, name, rowNumber);
        }

        /// <summary>The first row from start to end (backwards where end &lt; start) that fits; 0 for none, negative on error.</summary>
        public virtual PBLong Find(PBString expression, PBLong start, PBLong end)
        {
            DWExpression e;
            try { e = DWExpression.Parse(expression.Value); } catch (FormatException) { return new PBLong(-1); }
            int count = data.Primary.Count;
            long from = start.Value, to = end.Value;
            if (count == 0) return new PBLong(0);
            if (from > count && to >= from) return new PBLong(0);
            if (from < 1) from = 1;
            if (to > count) to = count;
            try
            {
                if (to >= from)
                {
                    for (long i = from; i <= to; i++)
                        if (e.IsTrue(Columns(data.Primary[(int)i - 1], (int)i), (int)i)) return new PBLong(i);
                }
                else
                {
                    for (long i = Math.Min(from, count); i >= Math.Max(1, to); i--)
                        if (e.IsTrue(Columns(data.Primary[(int)i - 1], (int)i), (int)i)) return new PBLong(i);
                }
            }
            catch (FormatException)
            {
                return new PBLong(-1);
            }
            return new PBLong(0);
        }

        public virtual PBInt SetFilter(PBString expression)
        {
            string f = expression.Value ?? "";
            if (f.Trim().Length > 0)
            {
                try { DWExpression.Parse(f); } catch (FormatException) { return new PBInt(-1); }
            }
            filter = f;
            return new PBInt(1);
        }

        /// <summary>Rows that don't fit the filter go to the filter buffer, filtered rows that fit come back.</summary>
        private PBInt FilterRows()
        {
            List<Row> all = data.Primary.Concat(data.Filtered).ToList();
            data.Primary.Clear();
            data.Filtered.Clear();
            if (filter.Trim().Length == 0)
            {
                data.Primary.AddRange(all);
                return new PBInt(1);
            }
            DWExpression e = DWExpression.Parse(filter);
            try
            {
                for (int i = 0; i < all.Count; i++)
                    (e.IsTrue(Columns(all[i], i + 1), i + 1) ? data.Primary : data.Filtered).Add(all[i]);
            }
            catch (FormatException)
            {
                data.Primary.Clear(); data.Filtered.Clear(); data.Primary.AddRange(all);
                return new PBInt(-1);
            }
            return new PBInt(1);
        }

        public virtual PBInt Filter()
        {
            return FilterRows();
        }

        public virtual PBInt SetSort(PBString expression)
        {
            sort = expression.Value ?? "";
            return new PBInt(1);
        }

        /// <summary>Sorts the primary buffer by "column A|D, ..." (nulls first in ascending order).</summary>
        private PBInt SortRows()
        {
            List<KeyValuePair<DWExpression, bool>> keys = new List<KeyValuePair<DWExpression, bool>>();
            try
            {
                foreach (string part in SplitTopLevel(sort))
                {
                    string p = part.Trim();
                    if (p.Length == 0) continue;
                    Match m = Regex.Match(p, @"^(.*?)\s+(a|d|asc|desc)$", RegexOptions.IgnoreCase);
                    string expr = m.Success ? m.Groups[1].Value : p;
                    bool desc = m.Success && m.Groups[2].Value.StartsWith("d", StringComparison.OrdinalIgnoreCase);
                    keys.Add(new KeyValuePair<DWExpression, bool>(DWExpression.Parse(expr), desc));
                }
                if (keys.Count == 0) return new PBInt(1);
                List<KeyValuePair<Row, object[]>> rows = data.Primary.Select((r, i) => new KeyValuePair<Row, object[]>(r, keys.Select(k => k.Key.Evaluate(Columns(r, i + 1), i + 1)).ToArray())).ToList();
                List<KeyValuePair<Row, object[]>> sorted = rows.OrderBy(x => x, Comparer<KeyValuePair<Row, object[]>>.Create((a, b) =>
                {
                    for (int k = 0; k < keys.Count; k++)
                    {
                        object x = a.Value[k], y = b.Value[k];
                        int c = x == null ? (y == null ? 0 : -1) : (y == null ? 1 : DWExpression.Compare(x, y) ?? 0);
                        if (c != 0) return keys[k].Value ? -c : c;
                    }
                    return 0;
                })).ToList();
                data.Primary.Clear();
                data.Primary.AddRange(sorted.Select(x => x.Key));
            }
            catch (FormatException)
            {
                return new PBInt(-1);
            }
            return new PBInt(1);
        }

        public virtual PBInt Sort()
        {
            return SortRows();
        }

        /// <summary>Groups are read from the rows in their present order, so a GroupCalc after Sort only checks them.</summary>
        public virtual PBInt GroupCalc()
        {
            try { for (int i = 0; i < data.Primary.Count; i++) GroupStarts(i, groups.Count); } catch (FormatException) { return new PBInt(-1); }
            return new PBInt(1);
        }

        // ---- SQL: retrieve and update -------------------------------------------------------------------------

        public virtual PBInt SetTransObject(PBTransaction trans)
        {
            transaction = trans;
            return new PBInt(trans == null ? -1 : 1);
        }

        /// <summary>
        /// SetTrans is handled exactly like SetTransObject in this stub, unlike PowerBuilder, where
        /// SetTrans copies the transaction's values and the DataStore connects and disconnects by
        /// itself around each database call.
        /// </summary>
        public virtual PBInt SetTrans(PBTransaction trans) { return SetTransObject(trans); }

        public virtual PBString GetSQLSelect() { return new PBString(select); }

        private PBInt SetSelect(PBString sql)
        {
            if (sql.IsNull) return new PBInt(-1);
            select = sql.Value;
            List<string> names = ArgumentNames(select);
            if (names.Count > 0) arguments = names.Union(arguments).Where(names.Contains).ToList();
            return new PBInt(1);
        }

        public virtual PBInt SetSQLSelect(PBString sql)
        {
            return SetSelect(sql);
        }

        /// <summary>The SQL with each :argument replaced by ? (an array argument by one ? per element), and the values in order.</summary>
        private string BindArguments(string sql, object[] args, out List<object> values)
        {
            List<object> bound = new List<object>();
            string result = ArgumentPattern.Replace(sql, m =>
            {
                if (!m.Groups[1].Success) return m.Value;
                int index = arguments.IndexOf(m.Groups[1].Value.ToLowerInvariant());
                if (index < 0) index = ArgumentNames(sql).IndexOf(m.Groups[1].Value.ToLowerInvariant());
                object v = index >= 0 && index < args.Length ? args[index] : null;
                if (v is PBAny) v = ((PBAny)v).Value;
                IEnumerable list = v as PBArray;
                if (list != null)
                {
                    List<object> items = list.Cast<object>().Select(x => PBConvert.Clr(x)).ToList();
                    if (items.Count == 0) { bound.Add(null); return "?"; }
                    bound.AddRange(items);
                    return string.Join(", ", items.Select(x => "?"));
                }
                bound.Add(PBConvert.Clr(v));
                return "?";
            });
            values = bound;
            return result;
        }

        public virtual PBLong retrievestart() { return new PBLong(0); }
        public virtual PBLong retrieveend(PBLong rowcount) { return new PBLong(0); }
        /// <summary>
        /// Retrieve in this stub never raises retrieverow, so its return value has no effect,
        /// unlike PowerBuilder, which raises the event after each retrieved row and stops
        /// retrieving when it returns 1.
        /// </summary>
        public virtual PBLong retrieverow(PBLong row) { return new PBLong(0); }
        public virtual PBLong updatestart() { return new PBLong(0); }
        public virtual PBLong updateend(PBLong rowsinserted, PBLong rowsupdated, PBLong rowsdeleted) { return new PBLong(0); }
        public virtual PBLong sqlpreview(PBSQLPreviewFunctionValue request, PBSQLPreviewTypeValue sqltype, PBString sqlsyntax, PBDWBufferValue buffer, PBLong row) { return new PBLong(0); }
        public virtual PBLong itemerror(PBLong row, PBDWObject dwo, PBString data) { return new PBLong(0); }
        public virtual PBLong dberror(PBLong sqldbcode, PBString sqlerrtext, PBString sqlsyntax, PBDWBufferValue buffer, PBLong row) { return new PBLong(0); }

        private string previewSql;

        /// <summary>In the sqlpreview event: the statement to send instead (its ? markers take the same values).</summary>
        public virtual PBInt SetSQLPreview(PBString sql)
        {
            if (sql.IsNull) return new PBInt(-1);
            previewSql = sql.Value;
            return new PBInt(1);
        }

        /// <summary>Runs the sqlpreview event: 0 go on, 1 stop, 2 skip; sql becomes what SetSQLPreview set.</summary>
        private long Preview(PBSQLPreviewFunction function, PBSQLPreviewType type, ref string sql, PBDWBuffer buffer, long row)
        {
            previewSql = null;
            long result = sqlpreview(new PBSQLPreviewFunctionValue(function), new PBSQLPreviewTypeValue(type), new PBString(sql), new PBDWBufferValue(buffer), new PBLong(row)).Value;
            if (previewSql != null) sql = previewSql;
            previewSql = null;
            return result;
        }

        private static int DbCode(Exception e)
        {
            OdbcException oe = e as OdbcException;
            return oe != null && oe.Errors.Count > 0 && oe.Errors[0].NativeError != 0 ? oe.Errors[0].NativeError : -1;
        }

        public virtual PBLong Retrieve()
        {
            return RetrieveRows(new object[0]);
        }

        /// <summary>Retrieves the rows of the SELECT with these arguments: the row count, or -1.</summary>
        private PBLong RetrieveRows(object[] args)
        {
            args = args ?? new object[0];
            PBArray spread = args.Length == 1 && arguments.Count > 1 ? (args[0] is PBAny ? ((PBAny)args[0]).Value : args[0]) as PBArray : null;
            if (spread != null) args = spread.Cast<object>().ToArray();
            if (string.IsNullOrEmpty(select))
            {
                // A DataWindow without a SELECT (external data) has nothing to retrieve.
                ResetBuffers();
                return new PBLong(0);
            }
            if (transaction == null) return new PBLong(-1);
            if (!transaction.CheckConnected()) return new PBLong(-1);
            long start = retrievestart().Value;
            if (start == 1) return new PBLong(0);
            if (start != 2) ResetBuffers();
            List<object> values;
            string sql = BindArguments(select, args, out values);
            if (Preview(PBSQLPreviewFunction.PreviewFunctionRetrieve, PBSQLPreviewType.PreviewSelect, ref sql, PBDWBuffer.Primary, 0) == 1)
                return new PBLong(-1);
            // SELECT TOP n (the code's SQL Server form, e.g. from a load-top adaptor) as PostgreSQL's LIMIT n
            Match top = Regex.Match(sql, @"^(\s*SELECT\s+(?:DISTINCT\s+)?)TOP\s+(\d+)\s+", RegexOptions.IgnoreCase);
            if (top.Success) sql = top.Groups[1].Value + sql.Substring(top.Length) + " LIMIT " + top.Groups[2].Value;
            try
            {
                using (OdbcCommand cmd = transaction.NewCommand(sql, values))
                using (OdbcDataReader reader = cmd.ExecuteReader())
                {
                    TakeColumns(reader);
                    int n = data.Columns.Count;
                    int[] map = Enumerable.Range(0, reader.FieldCount).Select(i => data.Columns.FindIndex(c => c.Compute == null && string.Equals(c.Name, reader.GetName(i), StringComparison.OrdinalIgnoreCase))).ToArray();
                    while (reader.Read())
                    {
                        Row r = new Row { Values = new object[n], Original = new object[n], Modified = new bool[n] };
                        for (int i = 0; i < reader.FieldCount; i++)
                        {
                            if (map[i] < 0) continue;
                            object v = reader.IsDBNull(i) ? null : Normalize(reader.GetValue(i), data.Columns[map[i]].Clr);
                            r.Values[map[i]] = v;
                            r.Original[map[i]] = v;
                        }
                        data.Primary.Add(r);
                    }
                }
                transaction.SetResult(data.Primary.Count == 0 ? 100 : 0, 0, "", data.Primary.Count);
            }
            catch (OdbcException e)
            {
                transaction.SetError(e);
                dberror(new PBLong(DbCode(e)), new PBString(e.Message), new PBString(sql), new PBDWBufferValue(PBDWBuffer.Primary), new PBLong(0));
                return new PBLong(-1);
            }
            if (filter.Trim().Length > 0) FilterRows();
            if (sort.Trim().Length > 0) SortRows();
            retrieveend(new PBLong(data.Primary.Count));
            return new PBLong(data.Primary.Count);
        }

        public virtual PBLong Retrieve(params object[] args)
        {
            return RetrieveRows(args);
        }

        /// <summary>Reads one row again from the database by its key.</summary>
        public virtual PBInt ReselectRow(PBLong row)
        {
            Row r = RowAt(data.Primary, row.Value);
            List<Column> keys = data.Columns.Where(c => c.Key).ToList();
            if (r == null || keys.Count == 0 || transaction == null || !transaction.CheckConnected()) return new PBInt(-1);
            List<object> values = keys.Select(k => r.Original[data.Columns.IndexOf(k)]).ToList();
            string sql = "SELECT * FROM (" + BindArguments(select, new object[0], out List<object> argValues) + ") pb_dw WHERE "
                         + string.Join(" AND ", keys.Select(k => k.Name + " = ?"));
            try
            {
                using (OdbcCommand cmd = transaction.NewCommand(sql, argValues.Concat(values).ToList()))
                using (OdbcDataReader reader = cmd.ExecuteReader())
                {
                    if (!reader.Read()) return new PBInt(-1);
                    for (int i = 0; i < reader.FieldCount; i++)
                    {
                        int col = ColumnIndex(reader.GetName(i));
                        if (col < 0) continue;
                        object v = reader.IsDBNull(i) ? null : Normalize(reader.GetValue(i), data.Columns[col].Clr);
                        r.Values[col] = v; r.Original[col] = v; r.Modified[col] = false;
                    }
                    r.IsModified = false; r.IsNew = false;
                }
            }
            catch (OdbcException e)
            {
                transaction.SetError(e);
                return new PBInt(-1);
            }
            return new PBInt(1);
        }

        public virtual PBInt Update() { return Update(true, true); }

        public virtual PBInt Update(PBBoolean accept) { return Update(accept, true); }

        /// <summary>
        /// Saves the changes to the update table: DELETE for deleted rows, INSERT for new rows, UPDATE of the
        /// modified columns of changed rows (keys from the original values), all with parameters. 1 on success
        /// (the flags reset where resetFlag), -1 on error (the transaction's SQL fields and dberror tell).
        /// </summary>
        public virtual PBInt Update(PBBoolean accept, PBBoolean resetFlag)
        {
            bool changes = data.Deleted.Any(r => !r.IsNew) || data.Primary.Concat(data.Filtered).Any(r => r.IsModified);
            if (changes && (transaction == null || !transaction.CheckConnected() || string.IsNullOrEmpty(updateTable))) return new PBInt(-1);
            if (updatestart().Value == 1) return new PBInt(-1);
            List<Column> keys = data.Columns.Where(c => c.Key).ToList();
            int inserted = 0, updated = 0, deleted = 0;
            List<KeyValuePair<Row, PBDWBuffer>> work = new List<KeyValuePair<Row, PBDWBuffer>>();
            work.AddRange(data.Deleted.Where(r => !r.IsNew).Select(r => new KeyValuePair<Row, PBDWBuffer>(r, PBDWBuffer.Delete)));
            work.AddRange(data.Primary.Where(r => r.IsModified).Select(r => new KeyValuePair<Row, PBDWBuffer>(r, PBDWBuffer.Primary)));
            work.AddRange(data.Filtered.Where(r => r.IsModified).Select(r => new KeyValuePair<Row, PBDWBuffer>(r, PBDWBuffer.Filter)));
            foreach (KeyValuePair<Row, PBDWBuffer> item in work)
            {
                Row r = item.Key;
                Widen(r, data.Columns.Count);
                List<object> values = new List<object>();
                string sql;
                PBSQLPreviewType type;
                if (item.Value == PBDWBuffer.Delete)
                {
                    if (keys.Count == 0) return UpdateFailed("No key columns for DELETE", null, item);
                    sql = "DELETE FROM " + updateTable + " WHERE " + KeyWhere(r, keys, values);
                    type = PBSQLPreviewType.PreviewDelete;
                }
                else if (r.IsNew)
                {
                    List<int> cols = Enumerable.Range(0, data.Columns.Count).Where(i => data.Columns[i].Update && data.Columns[i].Compute == null && (r.Modified[i] || r.Values[i] != null)).ToList();
                    if (cols.Count == 0) continue;
                    sql = "INSERT INTO " + updateTable + " (" + string.Join(", ", cols.Select(i => data.Columns[i].DbName)) + ") VALUES ("
                          + string.Join(", ", cols.Select(i => "?")) + ")";
                    values.AddRange(cols.Select(i => r.Values[i]));
                    type = PBSQLPreviewType.PreviewInsert;
                }
                else
                {
                    List<int> cols = Enumerable.Range(0, data.Columns.Count).Where(i => r.Modified[i] && data.Columns[i].Update && data.Columns[i].Compute == null).ToList();
                    if (cols.Count == 0) continue;
                    if (keys.Count == 0) return UpdateFailed("No key columns for UPDATE", null, item);
                    sql = "UPDATE " + updateTable + " SET " + string.Join(", ", cols.Select(i => data.Columns[i].DbName + " = ?"));
                    values.AddRange(cols.Select(i => r.Values[i]));
                    sql += " WHERE " + KeyWhere(r, keys, values);
                    type = PBSQLPreviewType.PreviewUpdate;
                }
                List<Row> buffer = item.Value == PBDWBuffer.Delete ? data.Deleted : item.Value == PBDWBuffer.Filter ? data.Filtered : data.Primary;
                long preview = Preview(PBSQLPreviewFunction.PreviewFunctionUpdate, type, ref sql, item.Value, buffer.IndexOf(r) + 1);
                if (preview == 1) return new PBInt(-1);
                if (preview == 2) continue;
                try
                {
                    using (OdbcCommand cmd = transaction.NewCommand(sql, values))
                    {
                        int rows = cmd.ExecuteNonQuery();
                        transaction.SetResult(rows == 0 ? 100 : 0, 0, "", rows);
                        if (rows == 0 && type != PBSQLPreviewType.PreviewInsert)
                            return UpdateFailed("Row changed between retrieve and update.", sql, item);
                    }
                }
                catch (OdbcException e)
                {
                    transaction.SetError(e);
                    return UpdateFailed(e.Message, sql, item, e);
                }
                if (type == PBSQLPreviewType.PreviewInsert) inserted++; else if (type == PBSQLPreviewType.PreviewUpdate) updated++; else deleted++;
            }
            if (resetFlag.Value) ResetFlags();
            updateend(new PBLong(inserted), new PBLong(updated), new PBLong(deleted));
            return new PBInt(1);
        }

        private PBInt UpdateFailed(string text, string sql, KeyValuePair<Row, PBDWBuffer> item, Exception e = null)
        {
            if (e == null) transaction.SetResult(-1, -1, text, 0);
            List<Row> buffer = item.Value == PBDWBuffer.Delete ? data.Deleted : item.Value == PBDWBuffer.Filter ? data.Filtered : data.Primary;
            dberror(new PBLong(e == null ? -1 : DbCode(e)), new PBString(text), new PBString(sql ?? ""), new PBDWBufferValue(item.Value), new PBLong(buffer.IndexOf(item.Key) + 1));
            return new PBInt(-1);
        }

        private string KeyWhere(Row r, List<Column> keys, List<object> values)
        {
            List<string> parts = new List<string>();
            foreach (Column k in keys)
            {
                object v = r.Original[data.Columns.IndexOf(k)];
                if (v == null) parts.Add(k.DbName + " IS NULL");
                else { parts.Add(k.DbName + " = ?"); values.Add(v); }
            }
            return string.Join(" AND ", parts);
        }

        // ---- Describe / Modify, Create ------------------------------------------------------------------------

        /// <summary>Values of the properties asked for (separated by blanks), one a line; "!" for an unknown one.</summary>
        public virtual PBString Describe(PBString properties)
        {
            if (properties.IsNull) return PBString.NullValue;
            EnsureColumns();
            List<string> results = new List<string>();
            foreach (string p in SplitProperties(properties.Value)) results.Add(DescribeOne(p));
            return new PBString(string.Join("\n", results));
        }

        private static IEnumerable<string> SplitProperties(string text)
        {
            StringBuilder sb = new StringBuilder();
            char quote = '\0';
            foreach (char c in text)
            {
                if (quote != '\0') { sb.Append(c); if (c == quote) quote = '\0'; continue; }
                if (c == '\'' || c == '"') { quote = c; sb.Append(c); continue; }
                if (char.IsWhiteSpace(c)) { if (sb.Length > 0) { yield return sb.ToString(); sb.Clear(); } continue; }
                sb.Append(c);
            }
            if (sb.Length > 0) yield return sb.ToString();
        }

        private string DescribeOne(string property)
        {
            string p = property.ToLowerInvariant();
            // Describe("Evaluate(...)") always gives "!" in this stub, unlike PowerBuilder, which
            // evaluates the expression for the given row and returns its value.
            if (p.StartsWith("evaluate(")) return "!";
            switch (p)
            {
                case "datawindow.column.count": return data.Columns.Count(c => c.Compute == null).ToString(CultureInfo.InvariantCulture);
                case "datawindow.syntax":
                    // This syntax holds only the table's columns and the SELECT, unlike
                    // PowerBuilder's DataWindow.Syntax, which is the object's full source with its
                    // bands, controls and other properties.
                    return "table(" + string.Concat(data.Columns.Where(c => c.Compute == null).Select(c => "column=(type=" + c.Type + " name=" + c.Name + " dbname=\"" + c.DbName + "\") "))
                        + "retrieve=\"" + select.Replace("\"", "~\"") + "\" )";
                case "datawindow.table.select": return select;
                case "datawindow.table.updatetable": return string.IsNullOrEmpty(updateTable) ? "?" : updateTable;
                case "datawindow.table.sort": return sort.Length == 0 ? "?" : sort;
                case "datawindow.table.filter": return filter.Length == 0 ? "?" : filter;
                // DataWindow.Processing is fixed at "0" in this stub, whatever the object is,
                // unlike PowerBuilder, where the value depends on the presentation style.
                case "datawindow.processing": return "0";
                case "datawindow.objects": return string.Join("\t", data.Columns.Select(c => c.Name));
                case "datawindow.data": return ExportRows();
                // The printer name is always empty and ReadOnly always "no" in this stub, unlike
                // PowerBuilder, which reports the object's actual settings.
                case "datawindow.print.printername": return "";
                case "datawindow.readonly": return "no";
            }
            int dot = p.LastIndexOf('.');
            if (dot <= 0) return "!";
            int col = ColumnIndex(property.Substring(0, dot));
            if (col < 0) return "!";
            Column c2 = data.Columns[col];
            switch (p.Substring(dot + 1))
            {
                case "name": return c2.Name;
                case "dbname": return string.IsNullOrEmpty(updateTable) ? c2.DbName ?? c2.Name : updateTable.ToLowerInvariant() + "." + c2.DbName;
                case "coltype": return c2.Type;
                case "type": return c2.Compute != null ? "compute" : "column";
                case "id": return (col + 1).ToString(CultureInfo.InvariantCulture);
                case "key": return c2.Key ? "yes" : "no";
                case "update": return c2.Update ? "yes" : "no";
                case "tag": return c2.Tag.Length == 0 ? "?" : c2.Tag;
                // Band, position, size and visibility of a column are fixed values in this stub,
                // unlike PowerBuilder, which reports what the DataWindow object defines for that
                // control.
                case "band": return "detail";
                case "x": case "y": case "x1": case "x2": case "y1": case "y2": case "width": case "height": return "0";
                case "visible": return "1";
                case "expression": return "?";
            }
            return "?";
        }

        private string ExportRows()
        {
            return string.Join("\r\n", data.Primary.Select((r, i) => string.Join("\t", data.Columns.Select((c, k) => DWExpression.ToText(ValueOf(r, k, false, i + 1)) ?? ""))));
        }

        /// <summary>Applies "property=value ..." settings and CREATE compute(...): "" on success, else the error.</summary>
        public virtual PBString Modify(PBString modifications)
        {
            if (modifications.IsNull) return new PBString("Modify: null");
            string text = modifications.Value.Trim();
            EnsureColumns();
            Match table = Regex.Match(text, @"^table\s*\((.*)\)\s*$", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            if (table.Success)
            {
                // table(column=(type=.. name=.. dbname=..) ... retrieve=".."): the columns not there yet are added.
                foreach (Match c in Regex.Matches(table.Groups[1].Value, @"column=\(((?:[^()]|\([^()]*\))*)\)", RegexOptions.IgnoreCase))
                {
                    Dictionary<string, string> a = ParseAttributes(c.Groups[1].Value);
                    string name, type, dbname;
                    if (!a.TryGetValue("name", out name) || ColumnIndex(name) >= 0) continue;
                    int at = data.Columns.Count(x => x.Compute == null);
                    data.Columns.Insert(at, new Column { Name = name.ToLowerInvariant(), DbName = a.TryGetValue("dbname", out dbname) ? dbname : name, Type = a.TryGetValue("type", out type) ? type.ToLowerInvariant() : "char(255)", Update = false });
                    foreach (Row r in data.Primary.Concat(data.Filtered).Concat(data.Deleted))
                    {
                        r.Values = r.Values.Take(at).Concat(new object[] { null }).Concat(r.Values.Skip(at)).ToArray();
                        r.Original = r.Original.Take(at).Concat(new object[] { null }).Concat(r.Original.Skip(at)).ToArray();
                        r.Modified = r.Modified.Take(at).Concat(new[] { false }).Concat(r.Modified.Skip(at)).ToArray();
                    }
                }
                return new PBString("");
            }
            Match create = Regex.Match(text, @"^create\s+compute\s*\((.*)\)\s*$", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            if (create.Success)
            {
                Dictionary<string, string> attributes = ParseAttributes(create.Groups[1].Value);
                string name, expression;
                if (!attributes.TryGetValue("name", out name) || !attributes.TryGetValue("expression", out expression)) return new PBString("CREATE compute: name and expression expected");
                try
                {
                    data.Columns.RemoveAll(c => c.Compute != null && string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));
                    data.Columns.Add(new Column { Name = name.ToLowerInvariant(), DbName = name.ToLowerInvariant(), Type = "number", Update = false, Compute = DWExpression.Parse(expression) });
                }
                catch (FormatException e)
                {
                    return new PBString(e.Message);
                }
                return new PBString("");
            }
            foreach (KeyValuePair<string, string> setting in ParseAttributes(text))
            {
                string error = ModifyOne(setting.Key, setting.Value);
                if (error.Length > 0) return new PBString(error);
            }
            return new PBString("");
        }

        private static Dictionary<string, string> ParseAttributes(string text)
        {
            Dictionary<string, string> result = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            int i = 0;
            while (i < text.Length)
            {
                while (i < text.Length && char.IsWhiteSpace(text[i])) i++;
                int start = i;
                while (i < text.Length && text[i] != '=' && !char.IsWhiteSpace(text[i])) i++;
                string key = text.Substring(start, i - start);
                while (i < text.Length && char.IsWhiteSpace(text[i])) i++;
                if (i >= text.Length || text[i] != '=') { if (key.Length > 0) result[key] = ""; continue; }
                i++;
                while (i < text.Length && char.IsWhiteSpace(text[i])) i++;
                StringBuilder value = new StringBuilder();
                if (i < text.Length && (text[i] == '\'' || text[i] == '"'))
                {
                    char q = text[i++];
                    while (i < text.Length && text[i] != q)
                    {
                        if (text[i] == '~' && i + 1 < text.Length) { i++; value.Append(text[i] == 't' ? '\t' : text[i] == 'r' ? '\r' : text[i] == 'n' ? '\n' : text[i]); i++; continue; }
                        value.Append(text[i++]);
                    }
                    i++;
                }
                else
                {
                    while (i < text.Length && !char.IsWhiteSpace(text[i])) value.Append(text[i++]);
                }
                if (key.Length > 0) result[key] = value.ToString();
            }
            return result;
        }

        private string ModifyOne(string property, string value)
        {
            string p = property.ToLowerInvariant();
            switch (p)
            {
                case "datawindow.table.select": return SetSelect(new PBString(value)).Value == 1 ? "" : "Bad select";
                case "datawindow.table.updatetable": updateTable = value; foreach (Column c in data.Columns) c.DbName = null; ApplyColumnNames(); return "";
                case "datawindow.table.sort": sort = value; return "";
                case "datawindow.table.filter": filter = value; return "";
            }
            int dot = p.LastIndexOf('.');
            int col = dot > 0 ? ColumnIndex(property.Substring(0, dot)) : -1;
            if (col < 0) return "Unknown property " + property;
            Column column = data.Columns[col];
            bool yes = string.Equals(value, "yes", StringComparison.OrdinalIgnoreCase) || value == "1";
            switch (p.Substring(dot + 1))
            {
                case "key": column.Key = yes; return "";
                case "update": column.Update = yes; return "";
                case "tag": column.Tag = value; return "";
                case "expression":
                    if (column.Compute == null) return "";
                    try { column.Compute = DWExpression.Parse(value); } catch (FormatException e) { return e.Message; }
                    return "";
                case "dbname":
                    int d = value.LastIndexOf('.');
                    column.DbName = d >= 0 ? value.Substring(d + 1) : value;
                    return "";
            }
            // An attribute of a known column that is not handled above is accepted in this stub
            // and gives "", unlike PowerBuilder, whose Modify returns an error message for an
            // unknown property.
            return "";
        }

        /// <summary>Builds the DataStore from a syntax made by SyntaxFromSQL: its retrieve="..." SELECT.</summary>
        public virtual PBInt Create(PBString syntax, ref PBString error)
        {
            // Create in this stub takes only the retrieve SELECT and the update table from the
            // syntax and drops columns, keys, sort, filter and groups, unlike PowerBuilder, which
            // builds the whole DataWindow object from the syntax.
            Match m = Regex.Match(syntax.Value ?? "", "retrieve=\"((?:[^\"~]|~.)*)\"", RegexOptions.Singleline);
            if (!m.Success) { error = new PBString("Create: no retrieve in syntax"); return new PBInt(-1); }
            string sql = Regex.Replace(m.Groups[1].Value, "~(.)", "$1");
            dataObject = "";
            data = new Buffers();
            updateTable = "";
            columnsKnown = false;
            filter = sort = "";
            groups = new List<DWExpression[]>();
            pendingKeys = new List<string>();
            select = sql;
            arguments = ArgumentNames(sql);
            Match u = Regex.Match(syntax.Value, "update=\"([^\"]*)\"");
            if (u.Success) updateTable = u.Groups[1].Value;
            error = new PBString("");
            return new PBInt(1);
        }

        public virtual PBInt Create(PBString syntax)
        {
            PBString error = new PBString("");
            return Create(syntax, ref error);
        }

        /// <summary>
        /// Print in this stub does nothing and returns 1, with or without the dialog flag, unlike
        /// PowerBuilder, which sends the DataStore's contents to the printer.
        /// </summary>
        public virtual PBInt Print() { return new PBInt(1); }

        public virtual PBInt Print(PBBoolean showDialog) { return new PBInt(1); }

        public override PBString ClassName()
        {
            return GetType() == typeof(PBDataStore) ? new PBString("datastore") : base.ClassName();
        }

        // ---- .Object ------------------------------------------------------------------------------------------

        internal PBAny ObjectValue(string path)
        {
            int dot = path.LastIndexOf('.');
            if (dot > 0)
            {
                string last = path.Substring(dot + 1).ToLowerInvariant();
                int col = ColumnIndex(path.Substring(0, dot));
                if (col >= 0 && (last == "primary" || last == "filter" || last == "delete" || last == "data"))
                {
                    List<Row> rows = last == "filter" ? data.Filtered : last == "delete" ? data.Deleted : data.Primary;
                    return new PBAny(ColumnArray(col, rows));
                }
            }
            return new PBAny(new PBString(DescribeOne(path)));
        }

        internal PBAny ObjectRows(string column, int buffer, PBArray rows)
        {
            int col = ColumnIndex(column);
            List<Row> list = BufferOf(buffer);
            if (col < 0) return PBAny.NullValue;
            List<object> values = new List<object>();
            foreach (object n in rows)
            {
                Row r = RowAt(list, Convert.ToInt64(PBConvert.Clr(n), CultureInfo.InvariantCulture));
                values.Add(r == null ? null : ValueOf(r, col, false, list.IndexOf(r) + 1));
            }
            if (values.Count == 1) return ToPB(values[0]);
            PBUnboundedAnyArray array = new PBUnboundedAnyArray();
            foreach (object v in values) array.Add(ToPB(v));
            return new PBAny(array);
        }

        private PBArray ColumnArray(int col, List<Row> rows)
        {
            PBUnboundedAnyArray array = new PBUnboundedAnyArray();
            for (int i = 0; i < rows.Count; i++) array.Add(ToPB(ValueOf(rows[i], col, false, i + 1)));
            return array;
        }

        internal void ObjectSetRows(string column, int buffer, PBArray rows, PBAny value)
        {
            int col = ColumnIndex(column);
            List<Row> list = BufferOf(buffer);
            if (col < 0) return;
            List<object> rowNumbers = rows.Cast<object>().ToList();
            long first = rowNumbers.Count > 0 ? Convert.ToInt64(PBConvert.Clr(rowNumbers[0]), CultureInfo.InvariantCulture) : 1;
            long last = rowNumbers.Count > 1 ? Convert.ToInt64(PBConvert.Clr(rowNumbers[1]), CultureInfo.InvariantCulture) : first;
            PBArray values = value.Value as PBArray;
            List<object> items = values != null ? values.Cast<object>().ToList() : new List<object> { value.Value };
            for (long n = first, k = 0; n <= last && k < items.Count; n++, k++)
            {
                while (list == data.Primary && n > list.Count) InsertRowAt(new PBLong(0));
                Row r = RowAt(list, n);
                if (r == null) break;
                Widen(r, data.Columns.Count);
                r.Values[col] = Normalize(items[(int)k], data.Columns[col].Clr);
                r.Modified[col] = true;
                r.IsModified = true;
            }
        }

        internal void ObjectAssign(string path, PBAny value)
        {
            string text = PBConvert.ToPBString(value).Value ?? "";
            ModifyOne(path, text);
        }
    }
}
