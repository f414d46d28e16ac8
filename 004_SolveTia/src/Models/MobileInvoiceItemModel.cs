/*
 * Holds one line of a mobile invoice: part, description, quantity, price and amount, six tax
 * amounts, and job, form and warehouse data. It also keeps a promised date and time, plus Original
 * fields for the counter, dispatch, promised date, time and tech. Every setter stores its value
 * and calls NotifyPropertyChanged with the property name, and no setter derives one field from
 * another.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class MobileInvoiceItemModel : BaseModel
    {
        /// <summary>
        /// AcceptanceID and AuthorizeID are free strings; nothing here links them or requires
        /// either one.
        /// </summary>
        private string _AcceptanceID;
        public string AcceptanceID { get { return _AcceptanceID; } set { _AcceptanceID = value; NotifyPropertyChanged("AcceptanceID"); } }
        /// <summary>
        /// Stored, not computed: with Quantity 2 and Price 15, Amount stays whatever was assigned
        /// rather than 30 until a caller sets it.
        /// </summary>
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        private string _AuthorizeID;
        public string AuthorizeID { get { return _AuthorizeID; } set { _AuthorizeID = value; NotifyPropertyChanged("AuthorizeID"); } }
        /// <summary>
        /// A decimal, as is OriginalCounter, so a value such as 3.5 is kept as given, and neither
        /// field is incremented by this class.
        /// </summary>
        private decimal _Counter;
        public decimal Counter { get { return _Counter; } set { _Counter = value; NotifyPropertyChanged("Counter"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private string _Dispatch;
        public string Dispatch { get { return _Dispatch; } set { _Dispatch = value; NotifyPropertyChanged("Dispatch"); } }
        private string _FormName;
        public string FormName { get { return _FormName; } set { _FormName = value; NotifyPropertyChanged("FormName"); } }
        /// <summary>
        /// FRPLab, FRPMat and FRPOther are three separate decimals, and no total of them is kept
        /// here.
        /// </summary>
        private decimal _FRPLab;
        public decimal FRPLab { get { return _FRPLab; } set { _FRPLab = value; NotifyPropertyChanged("FRPLab"); } }
        private decimal _FRPMat;
        public decimal FRPMat { get { return _FRPMat; } set { _FRPMat = value; NotifyPropertyChanged("FRPMat"); } }
        private decimal _FRPOther;
        public decimal FRPOther { get { return _FRPOther; } set { _FRPOther = value; NotifyPropertyChanged("FRPOther"); } }
        private string _InvoiceType;
        public string InvoiceType { get { return _InvoiceType; } set { _InvoiceType = value; NotifyPropertyChanged("InvoiceType"); } }
        private string _JobClass;
        public string JobClass { get { return _JobClass; } set { _JobClass = value; NotifyPropertyChanged("JobClass"); } }
        private string _ListID;
        public string ListID { get { return _ListID; } set { _ListID = value; NotifyPropertyChanged("ListID"); } }
        /// <summary>
        /// NoPrint, Quote and Taxed are bools that start false on a new item.
        /// </summary>
        private bool _NoPrint;
        public bool NoPrint { get { return _NoPrint; } set { _NoPrint = value; NotifyPropertyChanged("NoPrint"); } }
        private string _Notes;
        public string Notes { get { return _Notes; } set { _Notes = value; NotifyPropertyChanged("Notes"); } }
        /// <summary>
        /// OriginalCounter, OriginalDispatch, OriginalPromDate, OriginalPromTime and OriginalTech
        /// sit beside Counter, Dispatch, PromDate, PromTime and Tech, but no setter copies between
        /// them, so changing Tech leaves OriginalTech unchanged.
        /// </summary>
        private decimal _OriginalCounter;
        public decimal OriginalCounter { get { return _OriginalCounter; } set { _OriginalCounter = value; NotifyPropertyChanged("OriginalCounter"); } }
        private string _OriginalDispatch;
        public string OriginalDispatch { get { return _OriginalDispatch; } set { _OriginalDispatch = value; NotifyPropertyChanged("OriginalDispatch"); } }
        private DateTime? _OriginalPromDate;
        public DateTime? OriginalPromDate { get { return _OriginalPromDate; } set { _OriginalPromDate = value; NotifyPropertyChanged("OriginalPromDate"); } }
        private string _OriginalPromTime;
        public string OriginalPromTime { get { return _OriginalPromTime; } set { _OriginalPromTime = value; NotifyPropertyChanged("OriginalPromTime"); } }
        private string _OriginalTech;
        public string OriginalTech { get { return _OriginalTech; } set { _OriginalTech = value; NotifyPropertyChanged("OriginalTech"); } }
        private string _Part;
        public string Part { get { return _Part; } set { _Part = value; NotifyPropertyChanged("Part"); } }
        private decimal _Price;
        public decimal Price { get { return _Price; } set { _Price = value; NotifyPropertyChanged("Price"); } }
        /// <summary>
        /// PromDate is nullable and PromTime a string, so a date can be absent while a time text is
        /// present, and the format of the time is not checked.
        /// </summary>
        private DateTime? _PromDate;
        public DateTime? PromDate { get { return _PromDate; } set { _PromDate = value; NotifyPropertyChanged("PromDate"); } }
        private string _PromTime;
        public string PromTime { get { return _PromTime; } set { _PromTime = value; NotifyPropertyChanged("PromTime"); } }
        private decimal _Quantity;
        public decimal Quantity { get { return _Quantity; } set { _Quantity = value; NotifyPropertyChanged("Quantity"); } }
        private bool _Quote;
        public bool Quote { get { return _Quote; } set { _Quote = value; NotifyPropertyChanged("Quote"); } }
        private string _Repair;
        public string Repair { get { return _Repair; } set { _Repair = value; NotifyPropertyChanged("Repair"); } }
        private string _Serial;
        public string Serial { get { return _Serial; } set { _Serial = value; NotifyPropertyChanged("Serial"); } }
        /// <summary>
        /// Tax1 to Tax6 are independent decimals; nothing here sums them or zeroes them when Taxed
        /// is false, so Taxed false with a Tax1 of 1.25 is kept as is.
        /// </summary>
        private decimal _Tax1;
        public decimal Tax1 { get { return _Tax1; } set { _Tax1 = value; NotifyPropertyChanged("Tax1"); } }
        private decimal _Tax2;
        public decimal Tax2 { get { return _Tax2; } set { _Tax2 = value; NotifyPropertyChanged("Tax2"); } }
        private decimal _Tax3;
        public decimal Tax3 { get { return _Tax3; } set { _Tax3 = value; NotifyPropertyChanged("Tax3"); } }
        private decimal _Tax4;
        public decimal Tax4 { get { return _Tax4; } set { _Tax4 = value; NotifyPropertyChanged("Tax4"); } }
        private decimal _Tax5;
        public decimal Tax5 { get { return _Tax5; } set { _Tax5 = value; NotifyPropertyChanged("Tax5"); } }
        private decimal _Tax6;
        public decimal Tax6 { get { return _Tax6; } set { _Tax6 = value; NotifyPropertyChanged("Tax6"); } }
        private bool _Taxed;
        public bool Taxed { get { return _Taxed; } set { _Taxed = value; NotifyPropertyChanged("Taxed"); } }
        private string _Tech;
        public string Tech { get { return _Tech; } set { _Tech = value; NotifyPropertyChanged("Tech"); } }
        private string _Warehouse;
        public string Warehouse { get { return _Warehouse; } set { _Warehouse = value; NotifyPropertyChanged("Warehouse"); } }

        /// <summary>
        /// Returns without reading any field, so an item with an empty Part or a negative Quantity
        /// still passes.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
