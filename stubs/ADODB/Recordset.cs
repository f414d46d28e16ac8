// Stands in for ADODB (ActiveX Data Objects) and SQL Server: ADODB.Recordset as a client-side
// cursor over MariaDB results; AddNew/Update/Delete become single-row INSERT/UPDATE/DELETE by
// the hidden row id, the primary key, or else every original value.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;
using MySqlConnector;

namespace ADODB
{
    public delegate void RecordsetEvents_FetchCompleteEventHandler(Error pError, ref EventStatusEnum adStatus, Recordset pRecordset);

    /// <summary>The interop's interface name, as the code declares some recordsets. A class, so that
    /// a conversion to Recordset also reaches it.</summary>
    public abstract class _Recordset
    {
        public abstract bool EOF { get; }
        public abstract Fields Fields { get; }
        public abstract void MoveNext();
        public abstract void Close();
    }

    public class Recordset : _Recordset
    {
        public event RecordsetEvents_FetchCompleteEventHandler FetchComplete;

        Connection conn;
        object activeConnection;
        string source = "";
        List<Rowset> sets = new List<Rowset>();
        int setIndex;
        internal Rowset Data;
        List<object[]> view = new List<object[]>();
        int pos;
        bool open, currentDeleted;
        object[] editRow;
        bool[] dirty;
        int posBeforeAdd;
        EditModeEnum mode = EditModeEnum.adEditNone;
        object filter = 0;
        Func<object[], bool> filterTest;
        string sort = "";
        Fields fields;
        internal int EditStamp;

        public object ActiveConnection
        {
            get { return (object)conn ?? activeConnection; }
            set { activeConnection = value; }
        }
        public object Source { get { return source; } }
        public CursorTypeEnum CursorType { get; set; } = CursorTypeEnum.adOpenForwardOnly;
        public LockTypeEnum LockType { get; set; } = LockTypeEnum.adLockReadOnly;
        public int State { get { return open ? (int)ObjectStateEnum.adStateOpen : (int)ObjectStateEnum.adStateClosed; } }
        public override bool EOF { get { RequireOpen(); return mode != EditModeEnum.adEditAdd && (view.Count == 0 || pos >= view.Count); } }
        public bool BOF { get { RequireOpen(); return mode != EditModeEnum.adEditAdd && (view.Count == 0 || pos < 0); } }
        /// <summary>
        /// Always the number of rows in view, whatever the cursor type; ADO gives -1 where its
        /// cursor cannot count rows, as with a forward-only one.
        /// </summary>
        public int RecordCount { get { RequireOpen(); return view.Count; } }
        public EditModeEnum EditMode { get { return mode; } }
        public override Fields Fields { get { RequireOpen(); return fields; } }

        public int AbsolutePosition
        {
            get { RequireOpen(); return view.Count == 0 ? -1 : pos < 0 ? -2 : pos >= view.Count ? -3 : pos + 1; }
            set { Leave(); pos = value - 1; Clamp(); }
        }

        public void Open(object Source = null, object ActiveConnection = null, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified,
            LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1)
        {
            if (open) Close();
            if (ActiveConnection != null) activeConnection = ActiveConnection;
            if (CursorType != CursorTypeEnum.adOpenUnspecified) this.CursorType = CursorType;
            if (LockType != LockTypeEnum.adLockUnspecified) this.LockType = LockType;
            var c = Resolve(activeConnection);
            bool rowIds = this.LockType != LockTypeEnum.adLockReadOnly;
            List<Rowset> result;
            string text;
            if (Source is Command cmd)
            {
                if (cmd.ActiveConnection == null) cmd.ActiveConnection = c;
                text = cmd.CommandText;
                result = cmd.Run(out _);
            }
            else
            {
                text = Convert.ToString(Source ?? this.source);
                // Options is read only for adCmdTable and the asynchronous flags; adCmdStoredProc,
                // for one, leaves the text to go to Connection.Run as T-SQL rather than being
                // called as a procedure as in ADO.
                if (Options != -1 && (Options & (int)CommandTypeEnum.adCmdTable) != 0 && (Options & (int)CommandTypeEnum.adCmdText) == 0)
                    text = "SELECT * FROM [" + text + "]";
                result = c.Run(text, null, rowIds, out _);
            }
            Attach(c, text, result, this.CursorType, this.LockType);
            if (Options != -1 && (Options & ((int)ExecuteOptionEnum.adAsyncExecute | (int)ExecuteOptionEnum.adAsyncFetch)) != 0)
            {
                // The rows are all here already; the event comes later, as an asynchronous fetch's would.
                var ctx = SynchronizationContext.Current;
                if (ctx != null) ctx.Post(_ => RaiseFetchComplete(), null); else RaiseFetchComplete();
            }
        }

        void RaiseFetchComplete()
        {
            var status = EventStatusEnum.adStatusOK;
            FetchComplete?.Invoke(null, ref status, this);
        }

        internal static Connection Resolve(object ac)
        {
            if (ac is Connection c) return c;
            if (ac is string s)
            {
                var n = new Connection();
                n.Open(s);
                return n;
            }
            // The project's own connection wrapper hands out its ADODB.Connection.
            if (ac != null) return (Connection)((dynamic)ac).BaseConnection();
            throw Err.Make(-2146824584, "Operation is not allowed when the object is closed.");
        }

        internal void Attach(Connection c, string text, List<Rowset> result, CursorTypeEnum cursor, LockTypeEnum lockType)
        {
            conn = c;
            source = text ?? "";
            CursorType = cursor;
            LockType = lockType;
            sets = result;
            setIndex = 0;
            Show(sets.Count > 0 ? sets[0] : null);
        }

        void Show(Rowset data)
        {
            Data = data;
            open = data != null;
            mode = EditModeEnum.adEditNone;
            editRow = null;
            filter = 0;
            filterTest = null;
            sort = "";
            if (!open) return;
            fields = new Fields(this);
            Rebuild();
        }

        void Rebuild()
        {
            IEnumerable<object[]> rows = Data.Rows;
            if (filterTest != null) rows = rows.Where(filterTest);
            var list = rows.ToList();
            if (sort.Length > 0) list = SortRows(list, sort);
            view = list;
            pos = 0;
            currentDeleted = false;
        }

        List<object[]> SortRows(List<object[]> rows, string spec)
        {
            IOrderedEnumerable<object[]> q = null;
            foreach (var part in spec.Split(','))
            {
                var words = part.Trim().Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
                if (words.Length == 0) continue;
                bool desc = words.Length > 1 && words[words.Length - 1].Equals("DESC", StringComparison.OrdinalIgnoreCase);
                string name = string.Join(" ", words, 0, words.Length > 1 && (desc || words[words.Length - 1].Equals("ASC", StringComparison.OrdinalIgnoreCase)) ? words.Length - 1 : words.Length);
                int i = fields.IndexOf(name.Trim('[', ']'));
                Func<object[], object> key = r => r[i];
                q = q == null ? (desc ? rows.OrderByDescending(key, Values.Comparer) : rows.OrderBy(key, Values.Comparer))
                              : (desc ? q.ThenByDescending(key, Values.Comparer) : q.ThenBy(key, Values.Comparer));
            }
            return q == null ? rows : q.ToList();
        }

        /// <summary>An ADO filter string, or 0 / "" for none.</summary>
        public object Filter
        {
            get { return filter; }
            set
            {
                RequireOpen();
                Leave();
                string s = value as string;
                filter = value ?? 0;
                // Only a string filters here: a FilterGroupEnum number or an array of bookmarks,
                // which ADO accepts, clears the filter instead.
                filterTest = string.IsNullOrWhiteSpace(s) ? null : new FilterParser(s, fields).Parse();
                Rebuild();
            }
        }

        public string Sort
        {
            get { return sort; }
            set { RequireOpen(); Leave(); sort = value ?? ""; Rebuild(); }
        }

        public object Bookmark
        {
            get { return Current(); }
            set
            {
                Leave();
                int i = view.IndexOf(value as object[]);
                if (i < 0) throw Err.Make(-2146825259, "Bookmark is invalid.");
                pos = i;
            }
        }

        public override void Close()
        {
            RequireOpen();
            open = false;
            mode = EditModeEnum.adEditNone;
            editRow = null;
        }

        public void MoveFirst() { Leave(); pos = 0; }
        public void MoveLast() { Leave(); pos = view.Count - 1; }
        public override void MoveNext()
        {
            Leave();
            if (EOF) throw Err.Make(-2146825267, "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
            if (currentDeleted) currentDeleted = false; else pos++;
        }
        /// <summary>
        /// Allowed whatever CursorType is, while ADO refuses MovePrevious on a forward-only cursor.
        /// </summary>
        public void MovePrevious()
        {
            Leave();
            if (BOF) throw Err.Make(-2146825267, "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
            currentDeleted = false;
            pos--;
        }
        public void Move(int NumRecords, object Start = null)
        {
            Leave();
            if (Start is object[] b && view.IndexOf(b) >= 0) pos = view.IndexOf(b);
            pos += NumRecords;
            currentDeleted = false;
            Clamp();
        }

        void Clamp() { if (pos < -1) pos = -1; if (pos > view.Count) pos = view.Count; }

        /// <summary>Leaving a row saves its pending change, as ADO does.</summary>
        void Leave() { RequireOpen(); if (mode != EditModeEnum.adEditNone) Update(); }

        void RequireOpen()
        {
            if (!open) throw Err.Make(-2146824584, "Operation is not allowed when the object is closed.");
        }

        internal object[] Current()
        {
            RequireOpen();
            if (mode != EditModeEnum.adEditNone) return editRow;
            if (currentDeleted || pos < 0 || pos >= view.Count)
                throw Err.Make(-2146825267, "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
            return view[pos];
        }

        void RequireUpdatable()
        {
            if (LockType == LockTypeEnum.adLockReadOnly)
                throw Err.Make(-2146825037, "Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.");
        }

        internal void SetValue(int col, object value)
        {
            RequireUpdatable();
            if (mode == EditModeEnum.adEditNone) Edit();
            editRow[col] = Values.Coerce(value, Data.Cols[col]);
            dirty[col] = true;
        }

        public void AddNew() { AddNew(null, null); }
        public void AddNew(object FieldList, object Values)
        {
            RequireUpdatable();
            Leave();
            editRow = new object[Data.Width];
            for (int i = 0; i < editRow.Length; i++) editRow[i] = DBNull.Value;
            dirty = new bool[Data.Cols.Count];
            posBeforeAdd = pos;
            mode = EditModeEnum.adEditAdd;
            EditStamp++;
            if (Given(FieldList)) { Assign(FieldList, Values); Update(); }
        }

        /// <summary>ADO has no Edit (assigning a field starts the edit); the code calls it.</summary>
        public void Edit()
        {
            if (mode != EditModeEnum.adEditNone) return;
            RequireUpdatable();
            var row = Current();
            editRow = (object[])row.Clone();
            dirty = new bool[Data.Cols.Count];
            mode = EditModeEnum.adEditInProgress;
            EditStamp++;
        }

        static bool Given(object o) { return o != null && !(o is System.Reflection.Missing); }

        void Assign(object names, object values)
        {
            if (names is Array na)
            {
                var va = (Array)values;
                for (int i = 0; i < na.Length; i++) fields[na.GetValue(i)].Value = va.GetValue(i);
            }
            else fields[names].Value = values;
        }

        public void Update() { Update(null, null); }
        public void Update(object Fields, object Values)
        {
            RequireOpen();
            if (Given(Fields)) Assign(Fields, Values);
            if (mode == EditModeEnum.adEditNone) return;
            if (mode == EditModeEnum.adEditAdd) Insert(); else Save();
            mode = EditModeEnum.adEditNone;
            editRow = null;
        }

        void Insert()
        {
            var cols = Enumerable.Range(0, dirty.Length).Where(i => dirty[i]).ToList();
            string table = TableOf(cols.Count > 0 ? cols : Enumerable.Range(0, Data.Cols.Count).ToList());
            var args = new List<MySqlParameter>();
            var sql = new StringBuilder("INSERT INTO `" + table + "` (");
            sql.Append(string.Join(", ", cols.Select(i => "`" + Data.Cols[i].BaseName + "`")));
            sql.Append(") VALUES (");
            sql.Append(string.Join(", ", cols.Select(i => Arg(args, editRow[i]))));
            sql.Append(")");
            using (var cmd = conn.NewCommand(sql.ToString(), args))
            {
                Exec(cmd);
                if (Data.RowIdSlot >= 0) editRow[Data.RowIdSlot] = cmd.LastInsertedId;
            }
            Data.Rows.Add(editRow);
            view.Add(editRow);
            pos = view.Count - 1;
            currentDeleted = false;
        }

        void Save()
        {
            var row = view[pos];
            var cols = Enumerable.Range(0, dirty.Length).Where(i => dirty[i]).ToList();
            foreach (var group in cols.GroupBy(i => Data.Cols[i].Table))
            {
                string table = TableOf(group.ToList());
                var args = new List<MySqlParameter>();
                string set = string.Join(", ", group.Select(i => "`" + Data.Cols[i].BaseName + "` = " + Arg(args, editRow[i])));
                using (var cmd = conn.NewCommand("UPDATE `" + table + "` SET " + set + " WHERE " + Where(table, row, args) + " LIMIT 1", args))
                    if (Exec(cmd) == 0)
                        throw Err.Make(-2147217864, "Row cannot be located for updating. Some values may have been changed since it was last read.");
            }
            Array.Copy(editRow, row, row.Length);
        }

        /// <summary>
        /// Changes are never held for a batch: Update already wrote each row, so this only saves a
        /// pending edit, unlike ADO, where adLockBatchOptimistic keeps changes until UpdateBatch.
        /// </summary>
        public void UpdateBatch() { Update(); }

        public void CancelUpdate()
        {
            RequireOpen();
            if (mode == EditModeEnum.adEditAdd) pos = posBeforeAdd;
            mode = EditModeEnum.adEditNone;
            editRow = null;
        }

        public void Delete()
        {
            RequireUpdatable();
            if (mode == EditModeEnum.adEditAdd) { CancelUpdate(); return; }
            mode = EditModeEnum.adEditNone;
            var row = Current();
            string table = TableOf(Enumerable.Range(0, Data.Cols.Count).ToList());
            var args = new List<MySqlParameter>();
            using (var cmd = conn.NewCommand("DELETE FROM `" + table + "` WHERE " + Where(table, row, args) + " LIMIT 1", args))
                if (Exec(cmd) == 0)
                    throw Err.Make(-2147217864, "Row cannot be located for updating. Some values may have been changed since it was last read.");
            Data.Rows.Remove(row);
            view.RemoveAt(pos);
            currentDeleted = true;
        }

        int Exec(MySqlCommand cmd)
        {
            try { lock (cmd.Connection) return cmd.ExecuteNonQuery(); }
            catch (MySqlException ex) { throw Err.From(ex, conn); }
        }

        static string Arg(List<MySqlParameter> args, object value)
        {
            string name = "@p" + args.Count;
            args.Add(new MySqlParameter(name, value));
            return name;
        }

        string TableOf(List<int> cols)
        {
            var t = cols.Select(i => Data.Cols[i].Table).Where(x => x.Length > 0).Distinct().ToList();
            if (t.Count != 1)
                throw Err.Make(-2147217895, "Insufficient base table information for updating or refreshing.");
            return t[0];
        }

        /// <summary>The row's key: the hidden row id, else the table's primary key, else every value.</summary>
        string Where(string table, object[] row, List<MySqlParameter> args)
        {
            if (Data.RowIdSlot >= 0 && !(row[Data.RowIdSlot] is DBNull))
                return "`" + Rowset.RowId + "` = " + Arg(args, row[Data.RowIdSlot]);
            var mine = Enumerable.Range(0, Data.Cols.Count).Where(i => Data.Cols[i].Table == table).ToList();
            var key = conn.Schema.Key(table);
            var keyCols = key.Select(k => mine.Where(i => Data.Cols[i].BaseName.Equals(k, StringComparison.OrdinalIgnoreCase)).DefaultIfEmpty(-1).First()).ToList();
            if (key.Count == 0 || keyCols.Contains(-1))
                keyCols = mine.Where(i => Data.Cols[i].Type != DataTypeEnum.adLongVarBinary && Data.Cols[i].Type != DataTypeEnum.adLongVarChar).ToList();
            return string.Join(" AND ", keyCols.Select(i => "`" + Data.Cols[i].BaseName + "` <=> " + Arg(args, row[i])));
        }

        public void Find(string Criteria, int SkipRecords = 0, SearchDirectionEnum SearchDirection = SearchDirectionEnum.adSearchForward, object Start = null)
        {
            Leave();
            var test = new FilterParser(Criteria, fields).Parse();
            int step = SearchDirection == SearchDirectionEnum.adSearchBackward ? -1 : 1;
            int i = Start is object[] b && view.IndexOf(b) >= 0 ? view.IndexOf(b) : pos;
            for (i += step * SkipRecords; i >= 0 && i < view.Count; i += step)
                if (test(view[i])) { pos = i; currentDeleted = false; return; }
            pos = step > 0 ? view.Count : -1;
        }

        /// <summary>A second cursor over the same rows (ADO clones share their data).</summary>
        public Recordset Clone()
        {
            RequireOpen();
            var r = new Recordset { conn = conn, source = source, CursorType = CursorType, LockType = LockType, sets = sets, setIndex = setIndex };
            // The clone builds its own view from the shared Data.Rows, so a row added or deleted
            // through either shows in the other only once its view is rebuilt by Filter or Sort;
            // in ADO, changes show in every clone at once.
            r.Show(Data);
            return r;
        }

        public void Requery(int Options = -1)
        {
            var f = filter; var s = sort;
            Open(source, conn, CursorType, LockType, -1);
            if (s.Length > 0) Sort = s;
            if (f is string fs && fs.Length > 0) Filter = f;
        }

        /// <summary>Moves this recordset onto the next result set and returns it (null when none is left).</summary>
        public Recordset NextRecordset() { object ra; return NextRecordset(out ra); }
        public Recordset NextRecordset(out object RecordsAffected)
        {
            // RecordsAffected is always 0 here, and results without columns were dropped by
            // Connection.Query, so a statement returning no rows yields no closed recordset in the
            // chain as it does in ADO.
            RecordsAffected = 0;
            RequireOpen();
            setIndex++;
            Show(setIndex < sets.Count ? sets[setIndex] : null);
            return open ? this : null;
        }
    }

    /// <summary>The interop's coclass name for Recordset.</summary>
    public class RecordsetClass : Recordset { }

    public class Fields : IEnumerable
    {
        readonly Recordset rs;
        readonly List<Field> list = new List<Field>();
        internal Fields(Recordset rs)
        {
            this.rs = rs;
            for (int i = 0; i < rs.Data.Cols.Count; i++) list.Add(new Field(rs, i));
        }

        public int Count { get { return list.Count; } }

        /// <summary>By name (case-insensitive) or by ordinal.</summary>
        public Field this[object Index]
        {
            get
            {
                int i = Index is string s ? IndexOf(s) : Convert.ToInt32(Index);
                if (i < 0 || i >= list.Count)
                    throw Err.Make(-2146825023, "Item cannot be found in the collection corresponding to the requested name or ordinal.");
                return list[i];
            }
        }

        internal int IndexOf(string name)
        {
            int i = list.FindIndex(f => f.Name == name);
            return i >= 0 ? i : list.FindIndex(f => string.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase));
        }

        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
    }

    public class Field
    {
        readonly Recordset rs;
        readonly int col;
        int chunkStamp = -1;
        internal Field(Recordset rs, int col) { this.rs = rs; this.col = col; }
        Column C { get { return rs.Data.Cols[col]; } }

        public string Name { get { return C.Name; } }
        public DataTypeEnum Type { get { return C.Type; } }
        public int DefinedSize { get { return C.Size; } }
        public int ActualSize
        {
            get
            {
                object v = rs.Current()[col];
                return v is DBNull ? 0 : v is byte[] b ? b.Length : v is string s ? s.Length : C.Size;
            }
        }

        /// <summary>Late-bound like COM's VARIANT: DBNull for NULL, Int16 for SMALLINT booleans (0/-1).</summary>
        public dynamic Value
        {
            get { return rs.Current()[col]; }
            set { rs.SetValue(col, value is Field f ? f.Value : value); } // a Field given as a value: its Value, COM's default property
        }

        public object GetChunk(int Length)
        {
            object v = rs.Current()[col];
            // Each call starts at the value's beginning, unlike ADO, where successive GetChunk
            // calls on a field continue where the last one stopped.
            if (v is byte[] b) return b.Take(Length).ToArray();
            if (v is string s) return s.Length > Length ? s.Substring(0, Length) : s;
            return v;
        }

        /// <summary>The first chunk of an edit replaces the value, later ones append.</summary>
        public void AppendChunk(object Data)
        {
            object v = chunkStamp == rs.EditStamp && rs.EditMode != EditModeEnum.adEditNone ? rs.Current()[col] : DBNull.Value;
            if (Data is byte[] add) Value = v is byte[] b ? b.Concat(add).ToArray() : add;
            else Value = (v is DBNull ? "" : Convert.ToString(v)) + Convert.ToString(Data);
            chunkStamp = rs.EditStamp;
        }
    }

    /// <summary>Errors are raised as COM would raise them: COMException with the provider's HRESULT.</summary>
    internal static class Err
    {
        internal static COMException Make(int hresult, string message) { return new COMException(message, hresult); }

        /// <summary>A MariaDB error in SQL Server's words where the code reads them (duplicate keys).</summary>
        internal static COMException From(MySqlException ex, Connection c)
        {
            string msg = ex.Message;
            int hr = -2147217900;
            if (ex.Number == 1062)
            {
                var m = System.Text.RegularExpressions.Regex.Match(msg, @"Duplicate entry '(.*)' for key '([^']*)'");
                msg = "Cannot insert duplicate key row in object with unique index '" + m.Groups[2].Value + "'. The duplicate key value is (" + m.Groups[1].Value + ").";
                hr = -2147217873;
            }
            else if (ex.Number == 1451 || ex.Number == 1452 || ex.Number == 1048) hr = -2147217873;
            if (c != null) c.Errors.List.Add(new Error { Number = hr, Description = msg, NativeError = ex.Number, SQLState = ex.SqlState ?? "" });
            return new COMException(msg, hr);
        }
    }
}
