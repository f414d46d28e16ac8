using System;
using System.Data;
using ADODB;

namespace SolveTia
{
    /// <summary>
    /// The program's recordset: an ADODB recordset (BaseRecordset) opened on a DatabaseConnection,
    /// with the helpers the callers use (Edit, SetFieldValue, Get/SetDateField, Dataview). It
    /// converts to and from ADODB.Recordset; both views share the one underlying recordset.
    /// </summary>
    public delegate void FetchCompleteEventHandler(ADODB.Error pError, ref EventStatusEnum adStatus, Recordset pRecordset);

    public class Recordset
    {
        /// <summary>Passed on from BaseRecordset's FetchComplete (asynchronous open).</summary>
        public event FetchCompleteEventHandler FetchComplete;

        public Recordset() : this(new ADODB.Recordset()) { }

        public Recordset(ADODB.Recordset rs)
        {
            BaseRecordset = rs;
            rs.FetchComplete += (ADODB.Error pError, ref EventStatusEnum adStatus, ADODB.Recordset pRecordset) =>
            {
                if (FetchComplete != null) FetchComplete(pError, ref adStatus, this);
            };
        }

        public ADODB.Recordset BaseRecordset { get; private set; }

        public Recordset Self { get { return this; } }

        /// <summary>When set, a failed Open is not written to the trace before it is thrown.</summary>
        public bool QuietMode { get; set; }

        public static implicit operator ADODB.Recordset(Recordset rs)
        {
            return rs == null ? null : rs.BaseRecordset;
        }

        public static implicit operator Recordset(ADODB.Recordset rs)
        {
            return rs == null ? null : new Recordset(rs);
        }

        public void Open(object Source, object ActiveConnection)
        {
            Open(Source, ActiveConnection, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
        }

        public void Open(object Source, object ActiveConnection, CursorTypeEnum CursorType, LockTypeEnum LockType)
        {
            Open(Source, ActiveConnection, CursorType, LockType, -1);
        }

        /// <summary>VB callers leave out the cursor, lock and options arguments: the defaults are a forward-only, read-only cursor.</summary>
        public void Open(object Source, object ActiveConnection, CursorTypeEnum CursorType = CursorTypeEnum.adOpenForwardOnly, LockTypeEnum LockType = LockTypeEnum.adLockReadOnly, int Options = -1)
        {
            try
            {
                BaseRecordset.Open(Source, ActiveConnection, CursorType, LockType, Options);
            }
            catch (Exception ex)
            {
                if (!QuietMode) System.Diagnostics.Trace.WriteLine("Recordset.Open failed: " + ex.Message + " - " + Source);
                throw;
            }
        }

        public bool EOF { get { return BaseRecordset.EOF; } }
        public Fields Fields { get { return BaseRecordset.Fields; } }
        /// <summary>rs("Name") in VB: the field of that name or index.</summary>
        public Field this[object Index] { get { return BaseRecordset.Fields[Index]; } }
        public int State { get { return BaseRecordset.State; } }
        public EditModeEnum EditMode { get { return BaseRecordset.EditMode; } }
        public int RecordCount { get { return BaseRecordset.RecordCount; } }
        public int AbsolutePosition { get { return BaseRecordset.AbsolutePosition; } set { BaseRecordset.AbsolutePosition = value; } }
        public string Source { get { return Convert.ToString(BaseRecordset.Source); } }

        public string Filter
        {
            get { return Convert.ToString(BaseRecordset.Filter); }
            set { BaseRecordset.Filter = value; }
        }

        public string Sort
        {
            get { return BaseRecordset.Sort; }
            set { BaseRecordset.Sort = value; }
        }

        public void AddNew() { BaseRecordset.AddNew(); }
        public void AddNew(object FieldList, object Values) { BaseRecordset.AddNew(FieldList, Values); }

        public void Edit() { BaseRecordset.Edit(); }

        public void Update() { BaseRecordset.Update(); }
        public void Update(object Fields, object Values) { BaseRecordset.Update(Fields, Values); }
        public void UpdateBatch() { BaseRecordset.UpdateBatch(); }
        public void CancelUpdate() { BaseRecordset.CancelUpdate(); }
        /// <summary>Undoes the pending changes; rows are written one at a time, so it is CancelUpdate.</summary>
        public void CancelBatch() { BaseRecordset.CancelUpdate(); }
        /// <summary>Cancels a pending asynchronous operation; none runs, so nothing is done.</summary>
        public void Cancel() { }
        public void Delete() { BaseRecordset.Delete(); }
        public void Close() { BaseRecordset.Close(); }
        public void MoveFirst() { BaseRecordset.MoveFirst(); }
        public void MoveLast() { BaseRecordset.MoveLast(); }
        public void MoveNext() { BaseRecordset.MoveNext(); }
        public void MovePrevious() { BaseRecordset.MovePrevious(); }

        /// <summary>
        /// Sets a field; text longer than the column is cut to the column's size and null is
        /// written as NULL.
        /// </summary>
        public void SetFieldValue(string FieldName, object Value)
        {
            Field f = BaseRecordset.Fields[FieldName];
            string s = Value as string;
            if (s != null && f.DefinedSize > 0 && s.Length > f.DefinedSize) Value = s.Substring(0, f.DefinedSize);
            f.Value = Value ?? DBNull.Value;
        }

        /// <summary>The field's date; NULL gives DateTime's default (which SetDateField writes back as NULL).</summary>
        public DateTime GetDateField(Field field)
        {
            object v = field.Value;
            return v == null || v is DBNull ? new DateTime() : Convert.ToDateTime(v);
        }

        public void SetDateField(DateTime value, Field field)
        {
            field.Value = value == new DateTime() ? (object)DBNull.Value : value;
        }

        /// <summary>The rows from the current one to the end, as a DataView (the recordset is left at EOF).</summary>
        public DataView Dataview
        {
            get
            {
                Fields fields = BaseRecordset.Fields;
                var rows = new System.Collections.Generic.List<object[]>();
                while (!BaseRecordset.EOF)
                {
                    var row = new object[fields.Count];
                    for (int i = 0; i < row.Length; i++) row[i] = (object)fields[i].Value ?? DBNull.Value;
                    rows.Add(row);
                    BaseRecordset.MoveNext();
                }
                // Each column takes the type of its first non-NULL value, so RowFilter compares typed values.
                var table = new DataTable();
                for (int i = 0; i < fields.Count; i++)
                {
                    object first = rows.Find(r => !(r[i] is DBNull))?[i];
                    table.Columns.Add(fields[i].Name, first == null ? typeof(string) : first.GetType());
                }
                foreach (object[] row in rows) table.Rows.Add(row);
                return new DataView(table);
            }
        }
    }
}
