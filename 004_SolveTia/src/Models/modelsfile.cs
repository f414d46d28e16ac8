/*
 * Holds bindable models for an agreement estimate line item and for a master task grouped with its
 * sub-tasks, tools and parts, both built on BaseModel. Every property setter stores the value and
 * then calls NotifyPropertyChanged with the property's own name, so listeners see each assignment.
 * The estimate item is checked only on demand: Validate runs ValidateModel, which throws on the
 * first broken rule, with required-field rules ahead of length rules. The master task model does
 * no checking; it only groups one task with three lists that start empty.
 */
using System.ComponentModel.DataAnnotations;

namespace SolveTia.Models
{

    public class AgreementEstimateItemModel : BaseModel
    {
        private string _CustNo;
        /// <summary>
        /// Each Original* field is a separate value with its own property, and ValidateModel never
        /// checks any of them.
        /// </summary>
        private string _OriginalCustNo;
        private string _LocNo;
        private string _OriginalLocNo;
        private string _Agreement;
        private string _OriginalAgreement;
        private int _Counter;
        private int _OriginalCounter;
        private string _Product;
        private string _Description;
        private decimal _Quantity;
        private decimal _Cost;
        private decimal _BillAmount;

        //Validate Model Method
        public void Validate()
        {
            // Returns normally only when every rule in ValidateModel passes; otherwise the first
            // failing rule's exception propagates to the caller.
            ValidateModel();
        }

        //Properties
        [StringLength(7)]
        public string CustNo
        {
            get { return _CustNo; }
            set { _CustNo = value; NotifyPropertyChanged("CustNo"); }
        }
        public string OriginalCustNo
        {
            get { return _OriginalCustNo; }
            set { _OriginalCustNo = value; NotifyPropertyChanged("OriginalCustNo"); }
        }
        /// <summary>
        /// These StringLength limits match the ones ValidateModel enforces, but ValidateModel
        /// checks the lengths itself by throwing.
        /// </summary>
        [StringLength(5)]
        public string LocNo
        {
            get { return _LocNo; }
            set { _LocNo = value; NotifyPropertyChanged("LocNo"); }
        }
        public string OriginalLocNo
        {
            get { return _OriginalLocNo; }
            set { _OriginalLocNo = value; NotifyPropertyChanged("OriginalLocNo"); }
        }
        [StringLength(7)]
        public string Agreement
        {
            get { return _Agreement; }
            set { _Agreement = value; NotifyPropertyChanged("Agreement"); }
        }
        public string OriginalAgreement
        {
            get { return _OriginalAgreement; }
            set { _OriginalAgreement = value; NotifyPropertyChanged("OriginalAgreement"); }
        }
        /// <summary>
        /// No rule applies to Counter, so zero or negative values pass validation.
        /// </summary>
        public int Counter
        {
            get { return _Counter; }
            set { _Counter = value; NotifyPropertyChanged("Counter"); }
        }
        public int OriginalCounter
        {
            get { return _OriginalCounter; }
            set { _OriginalCounter = value; NotifyPropertyChanged("OriginalCounter"); }
        }
        [StringLength(36)]
        public string Product
        {
            get { return _Product; }
            set { _Product = value; NotifyPropertyChanged("Product"); }
        }
        public string Description
        {
            get { return _Description; }
            set { _Description = value; NotifyPropertyChanged("Description"); }
        }
        /// <summary>
        /// Quantity, Cost and BillAmount are not checked or related to each other here; BillAmount
        /// is stored as set, not computed from the other two.
        /// </summary>
        public decimal Quantity
        {
            get { return _Quantity; }
            set { _Quantity = value; NotifyPropertyChanged("Quantity"); }
        }
        public decimal Cost
        {
            get { return _Cost; }
            set { _Cost = value; NotifyPropertyChanged("Cost"); }
        }
        public decimal BillAmount
        {
            get { return _BillAmount; }
            set { _BillAmount = value; NotifyPropertyChanged("BillAmount"); }
        }

        //Validation
        protected void ValidateModel()
        {
            // Null and empty both count as missing, while a whitespace-only string passes this
            // check.
            if (string.IsNullOrEmpty(this.CustNo))
                throw new Exceptions.ESCValidationException("CustNo is required");

            if (string.IsNullOrEmpty(this.LocNo))
                throw new Exceptions.ESCValidationException("LocNo is required");

            if (string.IsNullOrEmpty(this.Agreement))
                throw new Exceptions.ESCValidationException("Agreement is required");

            if (string.IsNullOrEmpty(this.Product))
                throw new Exceptions.ESCValidationException("Product is required");

            // Length checks run only after all four required checks, so a model with no CustNo and
            // a 40-character Product reports the missing CustNo. Example: CustNo "12345678" has
            // length 8, which is more than 7, and throws ESCTruncationException, while "1234567"
            // passes.
            if (!string.IsNullOrEmpty(this.CustNo) && this.CustNo.Length > 7)
                throw new Exceptions.ESCTruncationException("CustNo can only have up to 7 characters");

            if (!string.IsNullOrEmpty(this.LocNo) && this.LocNo.Length > 5)
                throw new Exceptions.ESCTruncationException("LocNo can only have up to 5 characters");

            if (!string.IsNullOrEmpty(this.Agreement) && this.Agreement.Length > 7)
                throw new Exceptions.ESCTruncationException("Agreement can only have up to 7 characters");

            // A 36-character Product passes and a 37-character one throws.
            if (!string.IsNullOrEmpty(this.Product) && this.Product.Length > 36)
                throw new Exceptions.ESCTruncationException("Product can only have up to 36 characters");
        }
    }

    public class AgreementMasterTaskModel : BaseModel
    {
        /// <summary>
        /// All four members start as new, empty objects, so a fresh model returns null from them
        /// only after a caller assigns null through a setter.
        /// </summary>
        private AgreementTaskModel _masterTask = new AgreementTaskModel();
        private System.Collections.Generic.List<AgreementTaskModel> _subTasks = new System.Collections.Generic.List<AgreementTaskModel>();
        private System.Collections.Generic.List<AgreementTaskToolModel> _tools = new System.Collections.Generic.List<AgreementTaskToolModel>();
        private System.Collections.Generic.List<AgreementTaskPartModel> _parts = new System.Collections.Generic.List<AgreementTaskPartModel>();

        public AgreementTaskModel MasterTask
        {
            get { return _masterTask; }
            set { _masterTask = value; NotifyPropertyChanged("MasterTask"); }
        }
        /// <summary>
        /// Adding or removing items in these List&lt;T&gt; instances raises no notification; only
        /// assigning a whole new list calls NotifyPropertyChanged.
        /// </summary>
        public System.Collections.Generic.List<AgreementTaskModel> SubTasks
        {
            get { return _subTasks; }
            set { _subTasks = value; NotifyPropertyChanged("SubTasks"); }
        }
        public System.Collections.Generic.List<AgreementTaskToolModel> Tools
        {
            get { return _tools; }
            set { _tools = value; NotifyPropertyChanged("Tools"); }
        }
        public System.Collections.Generic.List<AgreementTaskPartModel> Parts
        {
            get { return _parts; }
            set { _parts = value; NotifyPropertyChanged("Parts"); }
        }
    }
}
