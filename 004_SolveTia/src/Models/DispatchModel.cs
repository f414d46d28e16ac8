/*
 * Holds one service dispatch as a flat, serializable record: customer and location keys, agreement
 * fields, rates, dates, notes, and the child lists of service requests and tasks. Several facts
 * appear twice, once as a code string and once as a model object: DispatchTypeCode with
 * DispatchType, PriorityCode with Priority, and CustNo with Customer. Each setter only stores its
 * own field and calls NotifyPropertyChanged, so keeping such a pair in step is up to whatever sets
 * them. TotalEstimatedTime is stored as given, not computed from the child lists.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class DispatchModel : BaseModel
    {
        private string _Agreeement;
        public string Agreeement { get { return _Agreeement; } set { _Agreeement = value; NotifyPropertyChanged("Agreeement"); } }
        private string _AgreementPeriod;
        public string AgreementPeriod { get { return _AgreementPeriod; } set { _AgreementPeriod = value; NotifyPropertyChanged("AgreementPeriod"); } }
        private string _AgreementType;
        public string AgreementType { get { return _AgreementType; } set { _AgreementType = value; NotifyPropertyChanged("AgreementType"); } }
        private bool _AHSDispatch;
        public bool AHSDispatch { get { return _AHSDispatch; } set { _AHSDispatch = value; NotifyPropertyChanged("AHSDispatch"); } }
        private SignatureModel _AuthorizeSignature;
        public SignatureModel AuthorizeSignature { get { return _AuthorizeSignature; } set { _AuthorizeSignature = value; NotifyPropertyChanged("AuthorizeSignature"); } }
        private string _BillLocation;
        public string BillLocation { get { return _BillLocation; } set { _BillLocation = value; NotifyPropertyChanged("BillLocation"); } }
        private string _CalledInBy;
        public string CalledInBy { get { return _CalledInBy; } set { _CalledInBy = value; NotifyPropertyChanged("CalledInBy"); } }
        /// <summary>
        /// Null means no completion time has been set. A non-null value is kept as given and is not
        /// checked against ReceivedDate.
        /// </summary>
        private DateTime? _Complete;
        public DateTime? Complete { get { return _Complete; } set { _Complete = value; NotifyPropertyChanged("Complete"); } }
        private string _CustNo;
        public string CustNo { get { return _CustNo; } set { _CustNo = value; NotifyPropertyChanged("CustNo"); } }
        /// <summary>
        /// Starts null. Setting it does not change CustNo, and setting CustNo does not load or
        /// clear this object.
        /// </summary>
        private CustomerModel _Customer;
        public CustomerModel Customer { get { return _Customer; } set { _Customer = value; NotifyPropertyChanged("Customer"); } }
        private string _DispatchNo;
        public string DispatchNo { get { return _DispatchNo; } set { _DispatchNo = value; NotifyPropertyChanged("DispatchNo"); } }
        /// <summary>
        /// Starts null and is independent of DispatchTypeCode below; this class never fills one
        /// from the other.
        /// </summary>
        private DispatchTypeModel _DispatchType;
        public DispatchTypeModel DispatchType { get { return _DispatchType; } set { _DispatchType = value; NotifyPropertyChanged("DispatchType"); } }
        private string _DispatchTypeCode;
        public string DispatchTypeCode { get { return _DispatchTypeCode; } set { _DispatchTypeCode = value; NotifyPropertyChanged("DispatchTypeCode"); } }
        /// <summary>
        /// Stored per dispatch. Nothing here reads it or LaborRate from a
        /// CustomerLocationLaborRateModel, so later changes to a location's rate leave these values
        /// as they were.
        /// </summary>
        private decimal _HelperRate;
        public decimal HelperRate { get { return _HelperRate; } set { _HelperRate = value; NotifyPropertyChanged("HelperRate"); } }
        private string _Invoice;
        public string Invoice { get { return _Invoice; } set { _Invoice = value; NotifyPropertyChanged("Invoice"); } }
        /// <summary>
        /// Invoiced and Invoice are separate fields. The flag can be true while Invoice is null or
        /// empty, because no setter ties them together.
        /// </summary>
        private bool _Invoiced;
        public bool Invoiced { get { return _Invoiced; } set { _Invoiced = value; NotifyPropertyChanged("Invoiced"); } }
        private string _Job;
        public string Job { get { return _Job; } set { _Job = value; NotifyPropertyChanged("Job"); } }
        private decimal _LaborRate;
        public decimal LaborRate { get { return _LaborRate; } set { _LaborRate = value; NotifyPropertyChanged("LaborRate"); } }
        private string _LocNo;
        public string LocNo { get { return _LocNo; } set { _LocNo = value; NotifyPropertyChanged("LocNo"); } }
        private bool _MultiTech;
        public bool MultiTech { get { return _MultiTech; } set { _MultiTech = value; NotifyPropertyChanged("MultiTech"); } }
        private string _Notes;
        public string Notes { get { return _Notes; } set { _Notes = value; NotifyPropertyChanged("Notes"); } }
        private decimal _Prepayment;
        public decimal Prepayment { get { return _Prepayment; } set { _Prepayment = value; NotifyPropertyChanged("Prepayment"); } }
        /// <summary>
        /// Starts null and is independent of PriorityCode. A DispatchPriorityModel carries its own
        /// Name and Color.
        /// </summary>
        private DispatchPriorityModel _Priority;
        public DispatchPriorityModel Priority { get { return _Priority; } set { _Priority = value; NotifyPropertyChanged("Priority"); } }
        private string _PriorityCode;
        public string PriorityCode { get { return _PriorityCode; } set { _PriorityCode = value; NotifyPropertyChanged("PriorityCode"); } }
        private string _PurchaseOrder;
        public string PurchaseOrder { get { return _PurchaseOrder; } set { _PurchaseOrder = value; NotifyPropertyChanged("PurchaseOrder"); } }
        private string _QuoteSource;
        public string QuoteSource { get { return _QuoteSource; } set { _QuoteSource = value; NotifyPropertyChanged("QuoteSource"); } }
        private string _ReceivedBy;
        public string ReceivedBy { get { return _ReceivedBy; } set { _ReceivedBy = value; NotifyPropertyChanged("ReceivedBy"); } }
        /// <summary>
        /// The date and ReceivedTime are held apart, with the time as a string, so the two are
        /// never combined or parsed here.
        /// </summary>
        private DateTime? _ReceivedDate;
        public DateTime? ReceivedDate { get { return _ReceivedDate; } set { _ReceivedDate = value; NotifyPropertyChanged("ReceivedDate"); } }
        private string _ReceivedTime;
        public string ReceivedTime { get { return _ReceivedTime; } set { _ReceivedTime = value; NotifyPropertyChanged("ReceivedTime"); } }
        private bool _ServiceAgreementOrderParts;
        public bool ServiceAgreementOrderParts { get { return _ServiceAgreementOrderParts; } set { _ServiceAgreementOrderParts = value; NotifyPropertyChanged("ServiceAgreementOrderParts"); } }
        /// <summary>
        /// Starts null, and nothing here derives it from LocNo or BillLocation.
        /// </summary>
        private GeoLocationModel _ServiceLocation;
        public GeoLocationModel ServiceLocation { get { return _ServiceLocation; } set { _ServiceLocation = value; NotifyPropertyChanged("ServiceLocation"); } }
        /// <summary>
        /// Starts empty. Each DispatchServiceRequestModel has its own EstimatedTime, which this
        /// class does not add into TotalEstimatedTime.
        /// </summary>
        private List<DispatchServiceRequestModel> _ServiceRequests = new List<DispatchServiceRequestModel>();
        public List<DispatchServiceRequestModel> ServiceRequests { get { return _ServiceRequests; } set { _ServiceRequests = value; NotifyPropertyChanged("ServiceRequests"); } }
        private string _Sort;
        public string Sort { get { return _Sort; } set { _Sort = value; NotifyPropertyChanged("Sort"); } }
        private string _TaskNo;
        public string TaskNo { get { return _TaskNo; } set { _TaskNo = value; NotifyPropertyChanged("TaskNo"); } }
        /// <summary>
        /// Starts empty. Each DispatchTaskModel carries its own tech, status and history list, and
        /// none of them feed back into the fields above.
        /// </summary>
        private List<DispatchTaskModel> _Tasks = new List<DispatchTaskModel>();
        public List<DispatchTaskModel> Tasks { get { return _Tasks; } set { _Tasks = value; NotifyPropertyChanged("Tasks"); } }
        /// <summary>
        /// An int that changes only through its setter. For example, two requests of 30 and 45
        /// leave this at 0 until a caller sets 75.
        /// </summary>
        private int _TotalEstimatedTime;
        public int TotalEstimatedTime { get { return _TotalEstimatedTime; } set { _TotalEstimatedTime = value; NotifyPropertyChanged("TotalEstimatedTime"); } }
        private string _Zone;
        public string Zone { get { return _Zone; } set { _Zone = value; NotifyPropertyChanged("Zone"); } }
    }
}
