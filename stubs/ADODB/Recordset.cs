// Stands in for ADODB (ActiveX Data Objects) and SQL Server: ADODB.Recordset as a client-side
// cursor over MariaDB results; AddNew/Update/Delete become single-row INSERT/UPDATE/DELETE.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices;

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

        public object ActiveConnection { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public object Source { get { throw new NotImplementedException(); } }
        public CursorTypeEnum CursorType { get; set; } = CursorTypeEnum.adOpenForwardOnly;
        public LockTypeEnum LockType { get; set; } = LockTypeEnum.adLockReadOnly;
        public int State { get { throw new NotImplementedException(); } }
        public override bool EOF { get { throw new NotImplementedException(); } }
        public bool BOF { get { throw new NotImplementedException(); } }
        public int RecordCount { get { throw new NotImplementedException(); } }
        public int AbsolutePosition { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public EditModeEnum EditMode { get { throw new NotImplementedException(); } }
        public override Fields Fields { get { throw new NotImplementedException(); } }
        /// <summary>An ADO filter string, or 0 / "" for none.</summary>
        public object Filter { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public string Sort { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public object Bookmark { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }

        public void Open(object Source = null, object ActiveConnection = null, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified,
            LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1) { throw new NotImplementedException(); }
        public override void Close() { throw new NotImplementedException(); }
        public void MoveFirst() { throw new NotImplementedException(); }
        public void MoveLast() { throw new NotImplementedException(); }
        public override void MoveNext() { throw new NotImplementedException(); }
        public void MovePrevious() { throw new NotImplementedException(); }
        public void Move(int NumRecords, object Start = null) { throw new NotImplementedException(); }
        public void AddNew() { AddNew(null, null); }
        public void AddNew(object FieldList, object Values) { throw new NotImplementedException(); }
        /// <summary>ADO has no Edit (assigning a field starts the edit); the code calls it.</summary>
        public void Edit() { throw new NotImplementedException(); }
        public void Update() { Update(null, null); }
        public void Update(object Fields, object Values) { throw new NotImplementedException(); }
        public void UpdateBatch() { throw new NotImplementedException(); }
        public void CancelUpdate() { throw new NotImplementedException(); }
        public void Delete() { throw new NotImplementedException(); }
        public void Find(string Criteria, int SkipRecords = 0, SearchDirectionEnum SearchDirection = SearchDirectionEnum.adSearchForward, object Start = null) { throw new NotImplementedException(); }
        public Recordset Clone() { throw new NotImplementedException(); }
        public void Requery(int Options = -1) { throw new NotImplementedException(); }
        public Recordset NextRecordset() { object ra; return NextRecordset(out ra); }
        public Recordset NextRecordset(out object RecordsAffected) { throw new NotImplementedException(); }
    }

    /// <summary>The interop's coclass name for Recordset.</summary>
    public class RecordsetClass : Recordset { }

    public class Fields : IEnumerable
    {
        public int Count { get { throw new NotImplementedException(); } }
        /// <summary>By name (case-insensitive) or by ordinal.</summary>
        public Field this[object Index] { get { throw new NotImplementedException(); } }
        public IEnumerator GetEnumerator() { throw new NotImplementedException(); }
    }

    public class Field
    {
        public string Name { get { throw new NotImplementedException(); } }
        public DataTypeEnum Type { get { throw new NotImplementedException(); } }
        public int DefinedSize { get { throw new NotImplementedException(); } }
        public int ActualSize { get { throw new NotImplementedException(); } }
        /// <summary>Late-bound like COM's VARIANT: DBNull for NULL, Int16 for SMALLINT booleans (0/-1).</summary>
        public dynamic Value { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public object GetChunk(int Length) { throw new NotImplementedException(); }
        public void AppendChunk(object Data) { throw new NotImplementedException(); }
    }

    /// <summary>Errors are raised as COM would raise them: COMException with the provider's HRESULT.</summary>
    internal static class Err
    {
        internal static COMException Make(int hresult, string message) { return new COMException(message, hresult); }
    }
}
