/*
 * Models one receivable invoice header: the customer, location, job and agreement it belongs to,
 * its accounts and period, amount, amount paid, dates, and the payments applied to it. Each
 * property writes its private field and then calls NotifyPropertyChanged from BaseModel with the
 * property's own name, so a listener reads the new value. The notification fires even when the
 * value is unchanged. Nothing here keeps InvoiceAmount, Paid, Payments or the paid dates
 * consistent with one another; every figure is stored exactly as set.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class ARInvoiceHeaderModel : BaseModel
    {
        /// <summary>
        /// Implicit values by position make FinanceCharge 0, so a new header reports FinanceCharge
        /// until RecordType is assigned.
        /// </summary>
        public enum RecordTypeEnum
        {
            FinanceCharge,
            Invoice,
            OpenCredit,
            Prepayment
        }

        private string _Agreement;
        /// <summary>
        /// The string passed to NotifyPropertyChanged must match the property name. If a property
        /// is renamed without updating its literal, listeners are told about a name that no longer
        /// exists.
        /// </summary>
        public string Agreement { get { return _Agreement; } set { _Agreement = value; NotifyPropertyChanged("Agreement"); } }
        private string _ARAccount;
        public string ARAccount { get { return _ARAccount; } set { _ARAccount = value; NotifyPropertyChanged("ARAccount"); } }
        private string _CustNo;
        public string CustNo { get { return _CustNo; } set { _CustNo = value; NotifyPropertyChanged("CustNo"); } }
        private string _Department;
        public string Department { get { return _Department; } set { _Department = value; NotifyPropertyChanged("Department"); } }
        /// <summary>
        /// DueDate is a plain DateTime and reads DateTime.MinValue until set, while LastPaidDate
        /// and PaidOffDate are nullable and read null until a caller assigns them.
        /// </summary>
        private DateTime _DueDate;
        public DateTime DueDate { get { return _DueDate; } set { _DueDate = value; NotifyPropertyChanged("DueDate"); } }
        private string _IncomeAccount;
        public string IncomeAccount { get { return _IncomeAccount; } set { _IncomeAccount = value; NotifyPropertyChanged("IncomeAccount"); } }
        private string _Invoice;
        public string Invoice { get { return _Invoice; } set { _Invoice = value; NotifyPropertyChanged("Invoice"); } }
        private decimal _InvoiceAmount;
        public decimal InvoiceAmount { get { return _InvoiceAmount; } set { _InvoiceAmount = value; NotifyPropertyChanged("InvoiceAmount"); } }
        private bool _IsAnyActivePayments;
        public bool IsAnyActivePayments { get { return _IsAnyActivePayments; } set { _IsAnyActivePayments = value; NotifyPropertyChanged("IsAnyActivePayments"); } }
        private string _Job;
        public string Job { get { return _Job; } set { _Job = value; NotifyPropertyChanged("Job"); } }
        private DateTime? _LastPaidDate;
        public DateTime? LastPaidDate { get { return _LastPaidDate; } set { _LastPaidDate = value; NotifyPropertyChanged("LastPaidDate"); } }
        private string _LocNo;
        public string LocNo { get { return _LocNo; } set { _LocNo = value; NotifyPropertyChanged("LocNo"); } }
        private string _Notes;
        public string Notes { get { return _Notes; } set { _Notes = value; NotifyPropertyChanged("Notes"); } }
        private decimal _Paid;
        public decimal Paid { get { return _Paid; } set { _Paid = value; NotifyPropertyChanged("Paid"); } }
        private DateTime? _PaidOffDate;
        public DateTime? PaidOffDate { get { return _PaidOffDate; } set { _PaidOffDate = value; NotifyPropertyChanged("PaidOffDate"); } }
        /// <summary>
        /// Payments starts as an empty list. Adding or removing entries changes the list in place
        /// without going through the setter, so no Payments notification is raised for such edits.
        /// </summary>
        private List<ARPaymentModel> _Payments = new List<ARPaymentModel>();
        public List<ARPaymentModel> Payments { get { return _Payments; } set { _Payments = value; NotifyPropertyChanged("Payments"); } }
        private string _PeriodID;
        public string PeriodID { get { return _PeriodID; } set { _PeriodID = value; NotifyPropertyChanged("PeriodID"); } }
        private bool _Posted;
        /// <summary>
        /// Posted is a stored flag only; setting it does not lock or alter any other property on
        /// this header.
        /// </summary>
        public bool Posted { get { return _Posted; } set { _Posted = value; NotifyPropertyChanged("Posted"); } }
        private ARInvoiceHeaderModel.RecordTypeEnum _RecordType;
        public ARInvoiceHeaderModel.RecordTypeEnum RecordType { get { return _RecordType; } set { _RecordType = value; NotifyPropertyChanged("RecordType"); } }
        private string _TransactionID;
        public string TransactionID { get { return _TransactionID; } set { _TransactionID = value; NotifyPropertyChanged("TransactionID"); } }
    }
}
