/*
 * Holds one scheduled occurrence of an agreement task, carrying agreement, customer, location,
 * period and task-index values, with a second set of Original* fields stored beside them. Each
 * setter stores the value and raises a change notification named after the property, even when the
 * value is unchanged. Validate enforces the column widths of three key fields and throws on the
 * first one that is too long.
 */
using System;
using SolveTia.Exceptions;

namespace SolveTia.Models
{
    [Serializable]
    public class AgreementScheduleItemModel : BaseModel
    {
        private string _Agreement;
        public string Agreement { get { return _Agreement; } set { _Agreement = value; NotifyPropertyChanged("Agreement"); } }
        private string _CustNo;
        public string CustNo { get { return _CustNo; } set { _CustNo = value; NotifyPropertyChanged("CustNo"); } }
        /// <summary>
        /// Date and DateNYear are independent nullable dates; setting one does not compute or
        /// update the other.
        /// </summary>
        private DateTime? _Date;
        public DateTime? Date { get { return _Date; } set { _Date = value; NotifyPropertyChanged("Date"); } }
        private DateTime? _DateNYear;
        public DateTime? DateNYear { get { return _DateNYear; } set { _DateNYear = value; NotifyPropertyChanged("DateNYear"); } }
        private string _DayDisp;
        public string DayDisp { get { return _DayDisp; } set { _DayDisp = value; NotifyPropertyChanged("DayDisp"); } }
        private bool _FirstPer;
        public bool FirstPer { get { return _FirstPer; } set { _FirstPer = value; NotifyPropertyChanged("FirstPer"); } }
        private string _LocNo;
        public string LocNo { get { return _LocNo; } set { _LocNo = value; NotifyPropertyChanged("LocNo"); } }
        /// <summary>
        /// This class does not fill the Original* fields from the current ones. Each must be set
        /// explicitly, and Validate checks none of their lengths.
        /// </summary>
        private string _OriginalAgreement;
        public string OriginalAgreement { get { return _OriginalAgreement; } set { _OriginalAgreement = value; NotifyPropertyChanged("OriginalAgreement"); } }
        private string _OriginalCustNo;
        public string OriginalCustNo { get { return _OriginalCustNo; } set { _OriginalCustNo = value; NotifyPropertyChanged("OriginalCustNo"); } }
        private string _OriginalLocNo;
        public string OriginalLocNo { get { return _OriginalLocNo; } set { _OriginalLocNo = value; NotifyPropertyChanged("OriginalLocNo"); } }
        private string _OriginalPeriod;
        public string OriginalPeriod { get { return _OriginalPeriod; } set { _OriginalPeriod = value; NotifyPropertyChanged("OriginalPeriod"); } }
        private string _OriginalTaskIndex;
        public string OriginalTaskIndex { get { return _OriginalTaskIndex; } set { _OriginalTaskIndex = value; NotifyPropertyChanged("OriginalTaskIndex"); } }
        private string _Period;
        public string Period { get { return _Period; } set { _Period = value; NotifyPropertyChanged("Period"); } }
        private string _Task;
        public string Task { get { return _Task; } set { _Task = value; NotifyPropertyChanged("Task"); } }
        private string _TaskIndex;
        public string TaskIndex { get { return _TaskIndex; } set { _TaskIndex = value; NotifyPropertyChanged("TaskIndex"); } }

        /// <summary>
        /// Null or empty values pass. Otherwise the checks run in the order Agreement, CustNo,
        /// LocNo and stop at the first failure. Example: Agreement "ABCDEFGH" has 8 characters and
        /// 8 &gt; 7, so ESCTruncationException is thrown and CustNo is never examined.
        /// </summary>
        public void Validate()
        {
            if (!string.IsNullOrEmpty(Agreement) && Agreement.Length > 7) throw new ESCTruncationException("Agreement can only have up to 7 characters");
            if (!string.IsNullOrEmpty(CustNo) && CustNo.Length > 7) throw new ESCTruncationException("CustNo can only have up to 7 characters");
            if (!string.IsNullOrEmpty(LocNo) && LocNo.Length > 5) throw new ESCTruncationException("LocNo can only have up to 5 characters");
        }
    }
}
