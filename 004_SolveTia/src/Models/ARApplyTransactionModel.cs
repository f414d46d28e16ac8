/*
 * Gathers the data for applying one receivables payment: payment and customer identifiers, check
 * and deposit numbers, two dates, card details, a list of per-invoice amounts, the payment method,
 * a source and notes. Every property wraps a private field, and each setter stores the value and
 * then raises NotifyPropertyChanged. The string and reference fields start non-null, so a fresh
 * instance can be read without null checks. The two dates are not nullable and stay at
 * default(DateTime) until they are assigned.
 */
using System;
using System.Collections.Generic;
using SolveTia.DataAccess;
using SolveTia.Exceptions;
using SolveTia.Security;

namespace SolveTia.Models
{
    public class ARApplyTransactionModel : BaseModel
    {
        private string _PaymentID = "";
        public string PaymentID
        {
            get
            {
                return _PaymentID;
            }
            set
            {
                _PaymentID = value;
                NotifyPropertyChanged("PaymentID");
            }
        }
        private string _CustNo = "";
        public string CustNo
        {
            get
            {
                return _CustNo;
            }
            set
            {
                _CustNo = value;
                NotifyPropertyChanged("CustNo");
            }
        }
        private string _CheckNumber = "";
        public string CheckNumber
        {
            get
            {
                return _CheckNumber;
            }
            set
            {
                _CheckNumber = value;
                NotifyPropertyChanged("CheckNumber");
            }
        }
        private string _DepositNumber = "";
        public string DepositNumber
        {
            get
            {
                return _DepositNumber;
            }
            set
            {
                _DepositNumber = value;
                NotifyPropertyChanged("DepositNumber");
            }
        }
        /// <summary>
        /// As a plain DateTime this value cannot be empty, so an unset check date reads as
        /// default(DateTime). Callers must tell that apart from a real date themselves.
        /// </summary>
        private DateTime _CheckDate;
        public DateTime CheckDate
        {
            get
            {
                return _CheckDate;
            }
            set
            {
                _CheckDate = value;
                NotifyPropertyChanged("Date");
            }
        }
        private DateTime _EntryDate;
        public DateTime EntryDate
        {
            get
            {
                return _EntryDate;
            }
            set
            {
                _EntryDate = value;
                NotifyPropertyChanged("Date");
            }
        }

        /// <summary>
        /// Each instance creates its own ARCreditCardModel, so CreditCardInfo is not null unless a
        /// caller assigns null.
        /// </summary>
        private ARCreditCardModel _CreditCardInfo = new ARCreditCardModel();
        public ARCreditCardModel CreditCardInfo
        {
            get
            {
                return _CreditCardInfo;
            }
            set
            {
                _CreditCardInfo = value;
                NotifyPropertyChanged("CreditCardInfo");
            }
        }
        /// <summary>
        /// Only replacing the whole list raises the Items notification. Adding or removing entries
        /// through the getter changes the List&lt;T&gt; in place, and List&lt;T&gt; raises no
        /// change events of its own.
        /// </summary>
        private List<ARApplyTransactionItemModel> _Items = new List<ARApplyTransactionItemModel>();
        public List<ARApplyTransactionItemModel> Items
        {
            set
            {
                _Items = value;
                NotifyPropertyChanged("Items");
            }
            get { return _Items; }
        }
        private string _PaymentMethod = "";
        public string PaymentMethod
        {
            set
            {
                _PaymentMethod = value;
                NotifyPropertyChanged("PaymentMethod");
            }
            get { return _PaymentMethod; }
        }
        /// <summary>
        /// Defaults to Receivables from ARPaymentModel's SourceEnum, so Source reads Receivables
        /// unless a caller assigns another value.
        /// </summary>
        private ARPaymentModel.SourceEnum _Source = ARPaymentModel.SourceEnum.Receivables;
        public ARPaymentModel.SourceEnum Source
        {
            set
            {
                _Source = value;
                NotifyPropertyChanged("Source");
            }
            get { return _Source; }
        }
        private string _AppliedFromID = "";
        public string AppliedFromID
        {
            set
            {
                _AppliedFromID = value;
                NotifyPropertyChanged("AppliedFromID");
            }
            get { return _AppliedFromID; }
        }
        private string _Notes = "";
        public string Notes
        {
            set
            {
                _Notes = value;
                NotifyPropertyChanged("Notes");
            }
            get { return _Notes; }
        }
    }
}
