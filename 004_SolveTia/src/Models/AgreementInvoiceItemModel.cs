/*
 * Holds one invoice line of an agreement: customer, location, agreement and counter values, each
 * paired with an Original copy, plus the item, month, quantity, price and amount. Every setter
 * raises a change notification through the base model. Validate checks the values and throws, as a
 * validation or truncation exception, the first rule they break.
 */
using SolveTia.Exceptions;

namespace SolveTia.Models
{
    public class AgreementInvoiceItemModel : BaseModel
    {
        private string _CustNo;
        /// <summary>
        /// Each Original field is stored beside its current counterpart; nothing in this class
        /// compares the two or validates the Original values.
        /// </summary>
        private string _OriginalCustNo;
        private string _LocNo;
        private string _OriginalLocNo;
        private string _Agreement;
        private string _OriginalAgreement;
        private int _Counter;
        private int _OriginalCounter;
        private MonthEnum _Month;
        private string _Item;
        private string _Description;
        private decimal _Quantity;
        private decimal _Price;
        private decimal _Amount;
        private bool _Print;
        private string _JobClass;
        private string _ScheduledTask;


        /// <summary>
        /// Public entry point; ValidateModel does the checks and returns normally only when every
        /// rule passes.
        /// </summary>
        public void Validate()
        {
            ValidateModel();
        }


        /// <summary>
        /// Zero marks an item posted with dispatch rather than in a given month, and 1 to 12 are
        /// the calendar months; an unset Month holds 0, so it reads as PostWithDispatch.
        /// </summary>
        public enum MonthEnum
        {
            PostWithDispatch = 0,
            Jan = 1,
            Feb = 2,
            Mar = 3,
            Apr = 4,
            May = 5,
            Jun = 6,
            Jul = 7,
            Aug = 8,
            Sep = 9,
            Oct = 10,
            Nov = 11,
            Dec = 12
        }


        /// <summary>
        /// The StringLength limits here match the length checks in ValidateModel, which tests the
        /// lengths itself rather than reading these attributes.
        /// </summary>
        [StringLength(7)]
        public string CustNo { get { return _CustNo; } set { _CustNo = value; NotifyPropertyChanged("CustNo"); } }
        public string OriginalCustNo { get { return _OriginalCustNo; } set { _OriginalCustNo = value; NotifyPropertyChanged("OriginalCustNo"); } }
        [StringLength(5)]
        public string LocNo { get { return _LocNo; } set { _LocNo = value; NotifyPropertyChanged("LocNo"); } }
        public string OriginalLocNo { get { return _OriginalLocNo; } set { _OriginalLocNo = value; NotifyPropertyChanged("OriginalLocNo"); } }
        [StringLength(7)]
        public string Agreement { get { return _Agreement; } set { _Agreement = value; NotifyPropertyChanged("Agreement"); } }
        public string OriginalAgreement { get { return _OriginalAgreement; } set { _OriginalAgreement = value; NotifyPropertyChanged("OriginalAgreement"); } }
        public int Counter { get { return _Counter; } set { _Counter = value; NotifyPropertyChanged("Counter"); } }
        public int OriginalCounter { get { return _OriginalCounter; } set { _OriginalCounter = value; NotifyPropertyChanged("OriginalCounter"); } }
        public MonthEnum Month { get { return _Month; } set { _Month = value; NotifyPropertyChanged("Month"); } }
        [StringLength(36)]
        public string Item { get { return _Item; } set { _Item = value; NotifyPropertyChanged("Item"); } }
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        public decimal Quantity { get { return _Quantity; } set { _Quantity = value; NotifyPropertyChanged("Quantity"); } }
        public decimal Price { get { return _Price; } set { _Price = value; NotifyPropertyChanged("Price"); } }
        /// <summary>
        /// Amount is stored as set; nothing in this class derives it from Quantity and Price.
        /// </summary>
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        public bool Print { get { return _Print; } set { _Print = value; NotifyPropertyChanged("Print"); } }
        [StringLength(40)]
        public string JobClass { get { return _JobClass; } set { _JobClass = value; NotifyPropertyChanged("JobClass"); } }
        [StringLength(7)]
        public string ScheduledTask { get { return _ScheduledTask; } set { _ScheduledTask = value; NotifyPropertyChanged("ScheduledTask"); } }
        
        /// <summary>
        /// Required checks run before length checks and the first failure stops the rest, so an
        /// empty field reports as missing rather than too long; for example CustNo "12345678" with
        /// LocNo, Agreement and Item set passes the required checks, then throws the 7-character
        /// truncation error.
        /// </summary>
        protected void ValidateModel()
        {
            if (string.IsNullOrEmpty(CustNo)) throw new ESCValidationException("CustNo is required");
            if (string.IsNullOrEmpty(LocNo)) throw new ESCValidationException("LocNo is required");
            if (string.IsNullOrEmpty(Agreement)) throw new ESCValidationException("Agreement is required");
            if (string.IsNullOrEmpty(Item)) throw new ESCValidationException("Item is required");

            if (!string.IsNullOrEmpty(CustNo) && CustNo.Length > 7) throw new ESCTruncationException("CustNo can only have up to 7 characters");
            if (!string.IsNullOrEmpty(LocNo) && LocNo.Length > 5) throw new ESCTruncationException("LocNo can only have up to 5 characters");
            if (!string.IsNullOrEmpty(Agreement) && Agreement.Length > 7) throw new ESCTruncationException("Agreement can only have up to 7 characters");
            if (!string.IsNullOrEmpty(Item) && Item.Length > 36) throw new ESCTruncationException("Item can only have up to 36 characters");
            // JobClass and ScheduledTask are optional: null or empty passes, and only a value that
            // is set gets length-checked.
            if (!string.IsNullOrEmpty(JobClass) && JobClass.Length > 40) throw new ESCTruncationException("JobClass can only have up to 40 characters");
            if (!string.IsNullOrEmpty(ScheduledTask) && ScheduledTask.Length > 7) throw new ESCTruncationException("ScheduledTask can only have up to 7 characters");
        }
    }
}
