/*
 * Holds one invoice as a bindable record with header data, payment amounts, tax rates, and the
 * lists of employee and item rows. Each property setter stores its value in a private backing
 * field and then calls the inherited NotifyPropertyChanged with the property's own name. Validate
 * is the only method. Callers run it when they choose, because no setter checks lengths, and it
 * raises ESCTruncationException for the first of four string fields that is too long.
 */
using System;
using SolveTia.Exceptions;
using System.Collections.Generic;

namespace SolveTia.Models
{
    /// <summary>
    /// Because of [Serializable], runtime serialization copies the private backing fields rather
    /// than the properties. The fields are therefore the serialized state, and renaming one changes
    /// the serialized shape.
    /// </summary>
    [Serializable]
    public class InvoiceModel : BaseModel
    {
        /// <summary>
        /// Numbered as the InvType codes the desktop program compares.
        /// </summary>
        public enum InvoiceTypeEnum
        {
            /// <summary>
            /// The numbers are explicit, so reordering or inserting members cannot change them. A
            /// new InvoiceModel starts with InvoiceType 0, which is Normal.
            /// </summary>
            Normal = 0,
            POS = 1,
            Quote = 2,
            CreditMemo = 3,
            CreditPOS = 4,
            NoCharge = 5,
            CallBack = 6,
            InterCompanyBilling = 7
        }

        public enum QuoteStatusEnum
        {
        }

        /// <summary>
        /// Every setter assigns first and notifies second, so a listener that reads the property
        /// during the notification already sees the new value. There is no equality check, so
        /// setting the same value again still notifies. The name is a string literal the compiler
        /// does not check, so renaming a property needs its literal changed too.
        /// </summary>
        private string _AcceptanceID;
        public string AcceptanceID { get { return _AcceptanceID; } set { _AcceptanceID = value; NotifyPropertyChanged("AcceptanceID"); } }
        private string _AgreementNo;
        public string AgreementNo { get { return _AgreementNo; } set { _AgreementNo = value; NotifyPropertyChanged("AgreementNo"); } }
        /// <summary>
        /// Each payment amount is an independent decimal, and nothing here adds them up or compares
        /// them with InvoiceAmount or BilledAmount. For example, setting AmtCash to 10 and AmtCheck
        /// to 5 leaves InvoiceAmount as it was.
        /// </summary>
        private decimal _AmtAppliedCredits;
        public decimal AmtAppliedCredits { get { return _AmtAppliedCredits; } set { _AmtAppliedCredits = value; NotifyPropertyChanged("AmtAppliedCredits"); } }
        private decimal _AmtCash;
        public decimal AmtCash { get { return _AmtCash; } set { _AmtCash = value; NotifyPropertyChanged("AmtCash"); } }
        private decimal _AmtChangeReceived;
        public decimal AmtChangeReceived { get { return _AmtChangeReceived; } set { _AmtChangeReceived = value; NotifyPropertyChanged("AmtChangeReceived"); } }
        private decimal _AmtCharge;
        public decimal AmtCharge { get { return _AmtCharge; } set { _AmtCharge = value; NotifyPropertyChanged("AmtCharge"); } }
        private decimal _AmtCheck;
        public decimal AmtCheck { get { return _AmtCheck; } set { _AmtCheck = value; NotifyPropertyChanged("AmtCheck"); } }
        private decimal _AmtCreditCard;
        public decimal AmtCreditCard { get { return _AmtCreditCard; } set { _AmtCreditCard = value; NotifyPropertyChanged("AmtCreditCard"); } }
        private string _ARAccountID;
        public string ARAccountID { get { return _ARAccountID; } set { _ARAccountID = value; NotifyPropertyChanged("ARAccountID"); } }
        private string _AuthorizeID;
        public string AuthorizeID { get { return _AuthorizeID; } set { _AuthorizeID = value; NotifyPropertyChanged("AuthorizeID"); } }
        private decimal _BilledAmount;
        public decimal BilledAmount { get { return _BilledAmount; } set { _BilledAmount = value; NotifyPropertyChanged("BilledAmount"); } }
        private bool _BillingComplete;
        public bool BillingComplete { get { return _BillingComplete; } set { _BillingComplete = value; NotifyPropertyChanged("BillingComplete"); } }
        private string _BillingLocation;
        public string BillingLocation { get { return _BillingLocation; } set { _BillingLocation = value; NotifyPropertyChanged("BillingLocation"); } }
        private string _Clerk;
        public string Clerk { get { return _Clerk; } set { _Clerk = value; NotifyPropertyChanged("Clerk"); } }
        private string _Customer;
        public string Customer { get { return _Customer; } set { _Customer = value; NotifyPropertyChanged("Customer"); } }
        /// <summary>
        /// The date fields are nullable, so null stands for "not set" and is distinct from any real
        /// date, including DateTime.MinValue.
        /// </summary>
        private DateTime? _DateEntered;
        public DateTime? DateEntered { get { return _DateEntered; } set { _DateEntered = value; NotifyPropertyChanged("DateEntered"); } }
        private string _Department;
        public string Department { get { return _Department; } set { _Department = value; NotifyPropertyChanged("Department"); } }
        private string _DepartmentName;
        public string DepartmentName { get { return _DepartmentName; } set { _DepartmentName = value; NotifyPropertyChanged("DepartmentName"); } }
        private string _Dispatch;
        public string Dispatch { get { return _Dispatch; } set { _Dispatch = value; NotifyPropertyChanged("Dispatch"); } }
        private bool _DispatchNotesImported;
        public bool DispatchNotesImported { get { return _DispatchNotesImported; } set { _DispatchNotesImported = value; NotifyPropertyChanged("DispatchNotesImported"); } }
        private bool _DispatchPartsImported;
        public bool DispatchPartsImported { get { return _DispatchPartsImported; } set { _DispatchPartsImported = value; NotifyPropertyChanged("DispatchPartsImported"); } }
        /// <summary>
        /// A new instance holds 0 here until something assigns it.
        /// </summary>
        private int _DrawRequestNo;
        public int DrawRequestNo { get { return _DrawRequestNo; } set { _DrawRequestNo = value; NotifyPropertyChanged("DrawRequestNo"); } }
        private DateTime? _DueDate;
        public DateTime? DueDate { get { return _DueDate; } set { _DueDate = value; NotifyPropertyChanged("DueDate"); } }
        /// <summary>
        /// Both row lists start as empty lists, so a fresh model can be iterated without a null
        /// check. Adding or removing rows changes the list in place and calls no
        /// NotifyPropertyChanged; only assigning a whole new list through the setter notifies. The
        /// setter accepts null.
        /// </summary>
        private List<InvoiceEmployeeModel> _Employees = new List<InvoiceEmployeeModel>();
        public List<InvoiceEmployeeModel> Employees { get { return _Employees; } set { _Employees = value; NotifyPropertyChanged("Employees"); } }
        private decimal _ExemptAmount;
        public decimal ExemptAmount { get { return _ExemptAmount; } set { _ExemptAmount = value; NotifyPropertyChanged("ExemptAmount"); } }
        private string _FinancialPeriod;
        public string FinancialPeriod { get { return _FinancialPeriod; } set { _FinancialPeriod = value; NotifyPropertyChanged("FinancialPeriod"); } }
        private string _FormName;
        public string FormName { get { return _FormName; } set { _FormName = value; NotifyPropertyChanged("FormName"); } }
        /// <summary>
        /// Invoice, OriginalInvoice and OriginalQuote are plain strings, and nothing in this class
        /// links one to another.
        /// </summary>
        private string _Invoice;
        public string Invoice { get { return _Invoice; } set { _Invoice = value; NotifyPropertyChanged("Invoice"); } }
        private decimal _InvoiceAmount;
        public decimal InvoiceAmount { get { return _InvoiceAmount; } set { _InvoiceAmount = value; NotifyPropertyChanged("InvoiceAmount"); } }
        private DateTime? _InvoiceDate;
        public DateTime? InvoiceDate { get { return _InvoiceDate; } set { _InvoiceDate = value; NotifyPropertyChanged("InvoiceDate"); } }
        private InvoiceModel.InvoiceTypeEnum _InvoiceType;
        public InvoiceModel.InvoiceTypeEnum InvoiceType { get { return _InvoiceType; } set { _InvoiceType = value; NotifyPropertyChanged("InvoiceType"); } }
        private List<InvoiceItemModel> _Items = new List<InvoiceItemModel>();
        public List<InvoiceItemModel> Items { get { return _Items; } set { _Items = value; NotifyPropertyChanged("Items"); } }
        private string _Job;
        public string Job { get { return _Job; } set { _Job = value; NotifyPropertyChanged("Job"); } }
        private decimal _LaborCost;
        public decimal LaborCost { get { return _LaborCost; } set { _LaborCost = value; NotifyPropertyChanged("LaborCost"); } }
        private string _Location;
        public string Location { get { return _Location; } set { _Location = value; NotifyPropertyChanged("Location"); } }
        private decimal _MaterialCost;
        public decimal MaterialCost { get { return _MaterialCost; } set { _MaterialCost = value; NotifyPropertyChanged("MaterialCost"); } }
        private DateTime? _ModifiedDate;
        public DateTime? ModifiedDate { get { return _ModifiedDate; } set { _ModifiedDate = value; NotifyPropertyChanged("ModifiedDate"); } }
        private bool _OnHold;
        public bool OnHold { get { return _OnHold; } set { _OnHold = value; NotifyPropertyChanged("OnHold"); } }
        private string _OriginalInvoice;
        public string OriginalInvoice { get { return _OriginalInvoice; } set { _OriginalInvoice = value; NotifyPropertyChanged("OriginalInvoice"); } }
        private string _OriginalQuote;
        public string OriginalQuote { get { return _OriginalQuote; } set { _OriginalQuote = value; NotifyPropertyChanged("OriginalQuote"); } }
        private decimal _OtherCost;
        public decimal OtherCost { get { return _OtherCost; } set { _OtherCost = value; NotifyPropertyChanged("OtherCost"); } }
        private bool _Posted;
        public bool Posted { get { return _Posted; } set { _Posted = value; NotifyPropertyChanged("Posted"); } }
        /// <summary>
        /// The type comes from CustomerModel, so the price code values are defined there, and a new
        /// invoice holds that enum's 0 value.
        /// </summary>
        private CustomerModel.PriceCodeEnum _PriceCode;
        public CustomerModel.PriceCodeEnum PriceCode { get { return _PriceCode; } set { _PriceCode = value; NotifyPropertyChanged("PriceCode"); } }
        private bool _Printed;
        public bool Printed { get { return _Printed; } set { _Printed = value; NotifyPropertyChanged("Printed"); } }
        private DateTime? _PTDateExported;
        public DateTime? PTDateExported { get { return _PTDateExported; } set { _PTDateExported = value; NotifyPropertyChanged("PTDateExported"); } }
        private string _PurchaseOrder;
        public string PurchaseOrder { get { return _PurchaseOrder; } set { _PurchaseOrder = value; NotifyPropertyChanged("PurchaseOrder"); } }
        private InvoiceModel.QuoteStatusEnum _QuoteStatus;
        public InvoiceModel.QuoteStatusEnum QuoteStatus { get { return _QuoteStatus; } set { _QuoteStatus = value; NotifyPropertyChanged("QuoteStatus"); } }
        /// <summary>
        /// No setter in this class reads ReadOnlyInvoice, so setting it to true does not stop this
        /// object's properties from being changed.
        /// </summary>
        private bool _ReadOnlyInvoice;
        public bool ReadOnlyInvoice { get { return _ReadOnlyInvoice; } set { _ReadOnlyInvoice = value; NotifyPropertyChanged("ReadOnlyInvoice"); } }
        private string _Reason_Lost;
        public string Reason_Lost { get { return _Reason_Lost; } set { _Reason_Lost = value; NotifyPropertyChanged("Reason_Lost"); } }
        private string _ReasonLostID;
        public string ReasonLostID { get { return _ReasonLostID; } set { _ReasonLostID = value; NotifyPropertyChanged("ReasonLostID"); } }
        private string _RegisterID;
        public string RegisterID { get { return _RegisterID; } set { _RegisterID = value; NotifyPropertyChanged("RegisterID"); } }
        private string _Salesman;
        public string Salesman { get { return _Salesman; } set { _Salesman = value; NotifyPropertyChanged("Salesman"); } }
        private string _SalesmanName;
        public string SalesmanName { get { return _SalesmanName; } set { _SalesmanName = value; NotifyPropertyChanged("SalesmanName"); } }
        private string _ShippingAddress1;
        public string ShippingAddress1 { get { return _ShippingAddress1; } set { _ShippingAddress1 = value; NotifyPropertyChanged("ShippingAddress1"); } }
        private string _ShippingAddress2;
        public string ShippingAddress2 { get { return _ShippingAddress2; } set { _ShippingAddress2 = value; NotifyPropertyChanged("ShippingAddress2"); } }
        private string _ShippingCityStateZip;
        public string ShippingCityStateZip { get { return _ShippingCityStateZip; } set { _ShippingCityStateZip = value; NotifyPropertyChanged("ShippingCityStateZip"); } }
        private string _ShippingName;
        public string ShippingName { get { return _ShippingName; } set { _ShippingName = value; NotifyPropertyChanged("ShippingName"); } }
        private string _SortCode;
        public string SortCode { get { return _SortCode; } set { _SortCode = value; NotifyPropertyChanged("SortCode"); } }
        private string _TaxCode;
        public string TaxCode { get { return _TaxCode; } set { _TaxCode = value; NotifyPropertyChanged("TaxCode"); } }
        /// <summary>
        /// The six tax rates are separate decimals, and nothing here combines them or applies them
        /// to ExemptAmount or InvoiceAmount.
        /// </summary>
        private decimal _TaxRate1;
        public decimal TaxRate1 { get { return _TaxRate1; } set { _TaxRate1 = value; NotifyPropertyChanged("TaxRate1"); } }
        private decimal _TaxRate2;
        public decimal TaxRate2 { get { return _TaxRate2; } set { _TaxRate2 = value; NotifyPropertyChanged("TaxRate2"); } }
        private decimal _TaxRate3;
        public decimal TaxRate3 { get { return _TaxRate3; } set { _TaxRate3 = value; NotifyPropertyChanged("TaxRate3"); } }
        private decimal _TaxRate4;
        public decimal TaxRate4 { get { return _TaxRate4; } set { _TaxRate4 = value; NotifyPropertyChanged("TaxRate4"); } }
        private decimal _TaxRate5;
        public decimal TaxRate5 { get { return _TaxRate5; } set { _TaxRate5 = value; NotifyPropertyChanged("TaxRate5"); } }
        private decimal _TaxRate6;
        public decimal TaxRate6 { get { return _TaxRate6; } set { _TaxRate6 = value; NotifyPropertyChanged("TaxRate6"); } }
        private string _Terms;
        public string Terms { get { return _Terms; } set { _Terms = value; NotifyPropertyChanged("Terms"); } }
        private string _TransactionID;
        public string TransactionID { get { return _TransactionID; } set { _TransactionID = value; NotifyPropertyChanged("TransactionID"); } }
        /// <summary>
        /// TransactionIDList is stored as a single string, and this class neither splits nor parses
        /// it.
        /// </summary>
        private string _TransactionIDList;
        public string TransactionIDList { get { return _TransactionIDList; } set { _TransactionIDList = value; NotifyPropertyChanged("TransactionIDList"); } }
        private string _Warehouse;
        public string Warehouse { get { return _Warehouse; } set { _Warehouse = value; NotifyPropertyChanged("Warehouse"); } }

        /// <summary>
        /// Checks are made in the order AgreementNo, Customer, Dispatch, Location, and the first
        /// one that fails throws, so only one problem is reported per call. Null and empty strings
        /// pass. Returning normally means all four fit their limits. Other string fields are not
        /// checked here.
        /// </summary>
        public void Validate()
        {
            // With AgreementNo "ABCDEFG" (7 characters) the check passes, but "ABCDEFGH" (8
            // characters) throws. The IsNullOrEmpty test runs first, so Length is never read on
            // null.
            if (!string.IsNullOrEmpty(AgreementNo) && AgreementNo.Length > 7) throw new ESCTruncationException("AgreementNo can only have up to 7 characters");
            if (!string.IsNullOrEmpty(Customer) && Customer.Length > 7) throw new ESCTruncationException("Customer can only have up to 7 characters");
            // Dispatch allows up to 15 characters, so a 16-character value throws.
            if (!string.IsNullOrEmpty(Dispatch) && Dispatch.Length > 15) throw new ESCTruncationException("Dispatch can only have up to 15 characters");
            // Location has the tightest limit, 5 characters, so "ABCDEF" throws.
            if (!string.IsNullOrEmpty(Location) && Location.Length > 5) throw new ESCTruncationException("Location can only have up to 5 characters");
        }
    }
}
