/*
 * Holds one flat row of a journal listing with account, department, job and job class display
 * text, separate Debit and Credit columns, audit fields and void data. Each setter stores its
 * value and calls NotifyPropertyChanged with the property's name. CostType, Source and TransType
 * are plain integers here, each beside a name string where one exists, and nothing in the class
 * maps a number to its text.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class JournalListItemModel : BaseModel
    {
        /// <summary>
        /// Account, AccountDesc and AccountID are three independent strings, and setting one does
        /// not change the others.
        /// </summary>
        private string _Account;
        public string Account { get { return _Account; } set { _Account = value; NotifyPropertyChanged("Account"); } }
        private string _AccountDesc;
        public string AccountDesc { get { return _AccountDesc; } set { _AccountDesc = value; NotifyPropertyChanged("AccountDesc"); } }
        private string _AccountID;
        public string AccountID { get { return _AccountID; } set { _AccountID = value; NotifyPropertyChanged("AccountID"); } }
        private string _AcctCatDesc;
        public string AcctCatDesc { get { return _AcctCatDesc; } set { _AcctCatDesc = value; NotifyPropertyChanged("AcctCatDesc"); } }
        /// <summary>
        /// AddedDate, Modified and TransDate are not nullable, so a row whose dates were never set
        /// reads DateTime.MinValue for each.
        /// </summary>
        private DateTime _AddedDate;
        public DateTime AddedDate { get { return _AddedDate; } set { _AddedDate = value; NotifyPropertyChanged("AddedDate"); } }
        /// <summary>
        /// CostType is a raw int and CostTypeName is separate text. Setting CostType to 2 leaves
        /// CostTypeName unchanged.
        /// </summary>
        private int _CostType;
        public int CostType { get { return _CostType; } set { _CostType = value; NotifyPropertyChanged("CostType"); } }
        private string _CostTypeName;
        public string CostTypeName { get { return _CostTypeName; } set { _CostTypeName = value; NotifyPropertyChanged("CostTypeName"); } }
        /// <summary>
        /// Debit and Credit are separate decimals. This class does not relate them, so a row can
        /// hold values in both, and no net amount is computed here.
        /// </summary>
        private decimal _Credit;
        public decimal Credit { get { return _Credit; } set { _Credit = value; NotifyPropertyChanged("Credit"); } }
        private decimal _Debit;
        public decimal Debit { get { return _Debit; } set { _Debit = value; NotifyPropertyChanged("Debit"); } }
        private string _Dept;
        public string Dept { get { return _Dept; } set { _Dept = value; NotifyPropertyChanged("Dept"); } }
        private string _DeptDesc;
        public string DeptDesc { get { return _DeptDesc; } set { _DeptDesc = value; NotifyPropertyChanged("DeptDesc"); } }
        private string _DocNum;
        public string DocNum { get { return _DocNum; } set { _DocNum = value; NotifyPropertyChanged("DocNum"); } }
        private string _EntryID;
        public string EntryID { get { return _EntryID; } set { _EntryID = value; NotifyPropertyChanged("EntryID"); } }
        private string _JobClassName;
        public string JobClassName { get { return _JobClassName; } set { _JobClassName = value; NotifyPropertyChanged("JobClassName"); } }
        private string _JobName;
        public string JobName { get { return _JobName; } set { _JobName = value; NotifyPropertyChanged("JobName"); } }
        private DateTime _Modified;
        public DateTime Modified { get { return _Modified; } set { _Modified = value; NotifyPropertyChanged("Modified"); } }
        private string _ModifiedBy;
        public string ModifiedBy { get { return _ModifiedBy; } set { _ModifiedBy = value; NotifyPropertyChanged("ModifiedBy"); } }
        /// <summary>
        /// Source and SourceName, like TransType, are stored without any lookup between number and
        /// name.
        /// </summary>
        private int _Source;
        public int Source { get { return _Source; } set { _Source = value; NotifyPropertyChanged("Source"); } }
        private string _SourceName;
        public string SourceName { get { return _SourceName; } set { _SourceName = value; NotifyPropertyChanged("SourceName"); } }
        private DateTime _TransDate;
        public DateTime TransDate { get { return _TransDate; } set { _TransDate = value; NotifyPropertyChanged("TransDate"); } }
        private string _TransDesc;
        public string TransDesc { get { return _TransDesc; } set { _TransDesc = value; NotifyPropertyChanged("TransDesc"); } }
        private string _TransID;
        public string TransID { get { return _TransID; } set { _TransID = value; NotifyPropertyChanged("TransID"); } }
        private string _TransMemo;
        public string TransMemo { get { return _TransMemo; } set { _TransMemo = value; NotifyPropertyChanged("TransMemo"); } }
        private int _TransType;
        public int TransType { get { return _TransType; } set { _TransType = value; NotifyPropertyChanged("TransType"); } }
        private decimal _Units;
        public decimal Units { get { return _Units; } set { _Units = value; NotifyPropertyChanged("Units"); } }
        private string _VoidDesc;
        public string VoidDesc { get { return _VoidDesc; } set { _VoidDesc = value; NotifyPropertyChanged("VoidDesc"); } }
        /// <summary>
        /// Voided and VoidDesc are independent. Setting Voided to true leaves VoidDesc as it was,
        /// and a VoidDesc can be present while Voided is false.
        /// </summary>
        private bool _Voided;
        public bool Voided { get { return _Voided; } set { _Voided = value; NotifyPropertyChanged("Voided"); } }
    }
}
