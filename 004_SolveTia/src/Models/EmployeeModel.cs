/*
 * Holds an employee record as one serializable model: names and contact details, an address
 * object, employment and termination dates, payroll and sales settings, per-day start and end
 * times, a photo, and child lists of direct-deposit, pay and raise records. Each property is a
 * backing field plus a setter that stores the value and calls NotifyPropertyChanged, with no
 * validation or cross-field logic. Related fields such as Name and the name parts, or ID and
 * OriginalID, are kept in step only by whatever sets them. The three lists and Address are created
 * on construction, so they are non-null until a null is assigned; other reference fields start
 * null.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class EmployeeModel : BaseModel
    {
        public enum EthnicGroupEnum
        {
        }

        /// <summary>
        /// Stored as the desktop reports read it: 0 single, 1 married.
        /// </summary>
        public enum MaritalStatusEnum
        {
            Single = 0,
            Married = 1
        }

        /// <summary>
        /// The explicit values are 0, 100 and 200 rather than 0, 1 and 2, so a stored number maps
        /// back to a name only if it is one of these. For example, (OverheadMethodEnum)1 gives a
        /// value with no named member. A new employee holds eOverheadMethodNone, the 0 value.
        /// </summary>
        public enum OverheadMethodEnum
        {
            eOverheadMethodNone = 0,
            eOverheadMethodIncome = 100,
            eOverheadMethodPercent = 200
        }

        /// <summary>
        /// Has one member, Company, which is also the default for RouteFrom.
        /// </summary>
        public enum RouteFromEnum
        {
            Company
        }

        public enum SexEnum
        {
        }

        private string _AccountKey;
        public string AccountKey { get { return _AccountKey; } set { _AccountKey = value; NotifyPropertyChanged("AccountKey"); } }
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        /// <summary>
        /// Created with the employee, so Address is non-null on a new instance. Assigning a new
        /// AddressModel replaces the whole object, and the call here passes only the name
        /// "Address".
        /// </summary>
        private AddressModel _Address = new AddressModel();
        public AddressModel Address { get { return _Address; } set { _Address = value; NotifyPropertyChanged("Address"); } }
        private string _AltPhone;
        public string AltPhone { get { return _AltPhone; } set { _AltPhone = value; NotifyPropertyChanged("AltPhone"); } }
        /// <summary>
        /// BirthDate, EmployDate and TerminationDate are nullable, so null means not entered. No
        /// order among them is checked.
        /// </summary>
        private DateTime? _BirthDate;
        public DateTime? BirthDate { get { return _BirthDate; } set { _BirthDate = value; NotifyPropertyChanged("BirthDate"); } }
        private string _Branch;
        public string Branch { get { return _Branch; } set { _Branch = value; NotifyPropertyChanged("Branch"); } }
        private string _CellPhone;
        public string CellPhone { get { return _CellPhone; } set { _CellPhone = value; NotifyPropertyChanged("CellPhone"); } }
        private string _CommissionCodeID;
        public string CommissionCodeID { get { return _CommissionCodeID; } set { _CommissionCodeID = value; NotifyPropertyChanged("CommissionCodeID"); } }
        private string _Country;
        public string Country { get { return _Country; } set { _Country = value; NotifyPropertyChanged("Country"); } }
        private string _CrewName;
        public string CrewName { get { return _CrewName; } set { _CrewName = value; NotifyPropertyChanged("CrewName"); } }
        private string _DefaultDept;
        public string DefaultDept { get { return _DefaultDept; } set { _DefaultDept = value; NotifyPropertyChanged("DefaultDept"); } }
        private string _DefaultWageItem;
        public string DefaultWageItem { get { return _DefaultWageItem; } set { _DefaultWageItem = value; NotifyPropertyChanged("DefaultWageItem"); } }
        private string _DefWorkersCompCode;
        public string DefWorkersCompCode { get { return _DefWorkersCompCode; } set { _DefWorkersCompCode = value; NotifyPropertyChanged("DefWorkersCompCode"); } }
        /// <summary>
        /// Starts empty. PRDDActive and PRDDName below are separate fields and are not derived from
        /// these entries.
        /// </summary>
        private List<PRDirectDepositModel> _DirectDeposit = new List<PRDirectDepositModel>();
        public List<PRDirectDepositModel> DirectDeposit { get { return _DirectDeposit; } set { _DirectDeposit = value; NotifyPropertyChanged("DirectDeposit"); } }
        private string _DriversLicense;
        public string DriversLicense { get { return _DriversLicense; } set { _DriversLicense = value; NotifyPropertyChanged("DriversLicense"); } }
        private string _Email;
        public string Email { get { return _Email; } set { _Email = value; NotifyPropertyChanged("Email"); } }
        private string _EmergencyContact;
        public string EmergencyContact { get { return _EmergencyContact; } set { _EmergencyContact = value; NotifyPropertyChanged("EmergencyContact"); } }
        private string _EmergencyContactRelation;
        public string EmergencyContactRelation { get { return _EmergencyContactRelation; } set { _EmergencyContactRelation = value; NotifyPropertyChanged("EmergencyContactRelation"); } }
        private string _EmergencyPhones;
        public string EmergencyPhones { get { return _EmergencyPhones; } set { _EmergencyPhones = value; NotifyPropertyChanged("EmergencyPhones"); } }
        private DateTime? _EmployDate;
        public DateTime? EmployDate { get { return _EmployDate; } set { _EmployDate = value; NotifyPropertyChanged("EmployDate"); } }
        private string _EmployeeNotes;
        public string EmployeeNotes { get { return _EmployeeNotes; } set { _EmployeeNotes = value; NotifyPropertyChanged("EmployeeNotes"); } }
        private EmployeeModel.EthnicGroupEnum _EthnicGroup;
        public EmployeeModel.EthnicGroupEnum EthnicGroup { get { return _EthnicGroup; } set { _EthnicGroup = value; NotifyPropertyChanged("EthnicGroup"); } }
        private string _Fax;
        public string Fax { get { return _Fax; } set { _Fax = value; NotifyPropertyChanged("Fax"); } }
        private string _FirstName;
        public string FirstName { get { return _FirstName; } set { _FirstName = value; NotifyPropertyChanged("FirstName"); } }
        /// <summary>
        /// Day times are held as strings, one Start and End pair for each weekday from Sun to Sat.
        /// They are not parsed or compared here, so an End earlier than its Start is accepted.
        /// </summary>
        private string _FriEnd;
        public string FriEnd { get { return _FriEnd; } set { _FriEnd = value; NotifyPropertyChanged("FriEnd"); } }
        private string _FriStart;
        public string FriStart { get { return _FriStart; } set { _FriStart = value; NotifyPropertyChanged("FriStart"); } }
        private string _GPSTechLink;
        public string GPSTechLink { get { return _GPSTechLink; } set { _GPSTechLink = value; NotifyPropertyChanged("GPSTechLink"); } }
        /// <summary>
        /// ID and OriginalID are separate; setting ID leaves OriginalID as it was.
        /// </summary>
        private string _ID;
        public string ID { get { return _ID; } set { _ID = value; NotifyPropertyChanged("ID"); } }
        /// <summary>
        /// A plain flag that this class does not tie to ID or Active.
        /// </summary>
        private bool _IsUnassignedTech;
        public bool IsUnassignedTech { get { return _IsUnassignedTech; } set { _IsUnassignedTech = value; NotifyPropertyChanged("IsUnassignedTech"); } }
        private string _LastName;
        public string LastName { get { return _LastName; } set { _LastName = value; NotifyPropertyChanged("LastName"); } }
        /// <summary>
        /// Defaults to Single, the 0 member.
        /// </summary>
        private EmployeeModel.MaritalStatusEnum _MaritalStatus;
        public EmployeeModel.MaritalStatusEnum MaritalStatus { get { return _MaritalStatus; } set { _MaritalStatus = value; NotifyPropertyChanged("MaritalStatus"); } }
        private string _MiddleName;
        public string MiddleName { get { return _MiddleName; } set { _MiddleName = value; NotifyPropertyChanged("MiddleName"); } }
        private string _MonEnd;
        public string MonEnd { get { return _MonEnd; } set { _MonEnd = value; NotifyPropertyChanged("MonEnd"); } }
        private string _MonStart;
        public string MonStart { get { return _MonStart; } set { _MonStart = value; NotifyPropertyChanged("MonStart"); } }
        /// <summary>
        /// Name is its own field; it is not built here from FirstName, MiddleName, LastName and
        /// Suffix.
        /// </summary>
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private string _OriginalID;
        public string OriginalID { get { return _OriginalID; } set { _OriginalID = value; NotifyPropertyChanged("OriginalID"); } }
        /// <summary>
        /// OverheadForSales and PayRateForSales are decimals stored as given, and OverheadMethod
        /// does not change how either is handled in this class.
        /// </summary>
        private decimal _OverheadForSales;
        public decimal OverheadForSales { get { return _OverheadForSales; } set { _OverheadForSales = value; NotifyPropertyChanged("OverheadForSales"); } }
        private EmployeeModel.OverheadMethodEnum _OverheadMethod;
        public EmployeeModel.OverheadMethodEnum OverheadMethod { get { return _OverheadMethod; } set { _OverheadMethod = value; NotifyPropertyChanged("OverheadMethod"); } }
        /// <summary>
        /// Its type is the nested enum of PayrollEarningModel, so both models share one set of
        /// pay-period values.
        /// </summary>
        private PayrollEarningModel.PRPayPeriodType _PayPeriodType;
        public PayrollEarningModel.PRPayPeriodType PayPeriodType { get { return _PayPeriodType; } set { _PayPeriodType = value; NotifyPropertyChanged("PayPeriodType"); } }
        private decimal _PayRateForSales;
        public decimal PayRateForSales { get { return _PayRateForSales; } set { _PayRateForSales = value; NotifyPropertyChanged("PayRateForSales"); } }
        /// <summary>
        /// Starts empty, like DirectDeposit and Raises.
        /// </summary>
        private List<EmployeePayModel> _PayRecords = new List<EmployeePayModel>();
        public List<EmployeePayModel> PayRecords { get { return _PayRecords; } set { _PayRecords = value; NotifyPropertyChanged("PayRecords"); } }
        private string _Phone;
        public string Phone { get { return _Phone; } set { _Phone = value; NotifyPropertyChanged("Phone"); } }
        /// <summary>
        /// Raw image bytes, null until set. The array reference is stored as passed, so changing
        /// its contents later does not call NotifyPropertyChanged.
        /// </summary>
        private byte[] _Photo;
        public byte[] Photo { get { return _Photo; } set { _Photo = value; NotifyPropertyChanged("Photo"); } }
        private bool _PRDDActive;
        public bool PRDDActive { get { return _PRDDActive; } set { _PRDDActive = value; NotifyPropertyChanged("PRDDActive"); } }
        private string _PRDDName;
        public string PRDDName { get { return _PRDDName; } set { _PRDDName = value; NotifyPropertyChanged("PRDDName"); } }
        /// <summary>
        /// QBListID and QBSalesRepName are separate strings, and nothing in this class fills them.
        /// </summary>
        private string _QBListID;
        public string QBListID { get { return _QBListID; } set { _QBListID = value; NotifyPropertyChanged("QBListID"); } }
        private string _QBSalesRepName;
        public string QBSalesRepName { get { return _QBSalesRepName; } set { _QBSalesRepName = value; NotifyPropertyChanged("QBSalesRepName"); } }
        /// <summary>
        /// Starts empty. A raise added here does not update PayRecords or PayRateForSales.
        /// </summary>
        private List<EmployeeRaiseModel> _Raises = new List<EmployeeRaiseModel>();
        public List<EmployeeRaiseModel> Raises { get { return _Raises; } set { _Raises = value; NotifyPropertyChanged("Raises"); } }
        private EmployeeModel.RouteFromEnum _RouteFrom;
        public EmployeeModel.RouteFromEnum RouteFrom { get { return _RouteFrom; } set { _RouteFrom = value; NotifyPropertyChanged("RouteFrom"); } }
        private string _SatEnd;
        public string SatEnd { get { return _SatEnd; } set { _SatEnd = value; NotifyPropertyChanged("SatEnd"); } }
        private string _SatStart;
        public string SatStart { get { return _SatStart; } set { _SatStart = value; NotifyPropertyChanged("SatStart"); } }
        private EmployeeModel.SexEnum _Sex;
        public EmployeeModel.SexEnum Sex { get { return _Sex; } set { _Sex = value; NotifyPropertyChanged("Sex"); } }
        private string _Shift;
        public string Shift { get { return _Shift; } set { _Shift = value; NotifyPropertyChanged("Shift"); } }
        private string _SkillLevel;
        public string SkillLevel { get { return _SkillLevel; } set { _SkillLevel = value; NotifyPropertyChanged("SkillLevel"); } }
        private string _SocSecNum;
        public string SocSecNum { get { return _SocSecNum; } set { _SocSecNum = value; NotifyPropertyChanged("SocSecNum"); } }
        private string _Suffix;
        public string Suffix { get { return _Suffix; } set { _Suffix = value; NotifyPropertyChanged("Suffix"); } }
        private string _SunEnd;
        public string SunEnd { get { return _SunEnd; } set { _SunEnd = value; NotifyPropertyChanged("SunEnd"); } }
        private string _SunStart;
        public string SunStart { get { return _SunStart; } set { _SunStart = value; NotifyPropertyChanged("SunStart"); } }
        /// <summary>
        /// TerminationDate and TerminationReason are independent, so a reason can be stored while
        /// the date is null. Neither one sets Active to false.
        /// </summary>
        private DateTime? _TerminationDate;
        public DateTime? TerminationDate { get { return _TerminationDate; } set { _TerminationDate = value; NotifyPropertyChanged("TerminationDate"); } }
        private string _TerminationReason;
        public string TerminationReason { get { return _TerminationReason; } set { _TerminationReason = value; NotifyPropertyChanged("TerminationReason"); } }
        private string _ThuEnd;
        public string ThuEnd { get { return _ThuEnd; } set { _ThuEnd = value; NotifyPropertyChanged("ThuEnd"); } }
        private string _ThuStart;
        public string ThuStart { get { return _ThuStart; } set { _ThuStart = value; NotifyPropertyChanged("ThuStart"); } }
        private string _Title;
        public string Title { get { return _Title; } set { _Title = value; NotifyPropertyChanged("Title"); } }
        private string _TueEnd;
        public string TueEnd { get { return _TueEnd; } set { _TueEnd = value; NotifyPropertyChanged("TueEnd"); } }
        private string _TueStart;
        public string TueStart { get { return _TueStart; } set { _TueStart = value; NotifyPropertyChanged("TueStart"); } }
        /// <summary>
        /// An int with no range check, so negative values are accepted.
        /// </summary>
        private int _VacationAllowed;
        public int VacationAllowed { get { return _VacationAllowed; } set { _VacationAllowed = value; NotifyPropertyChanged("VacationAllowed"); } }
        private string _WedEnd;
        public string WedEnd { get { return _WedEnd; } set { _WedEnd = value; NotifyPropertyChanged("WedEnd"); } }
        private string _WedStart;
        public string WedStart { get { return _WedStart; } set { _WedStart = value; NotifyPropertyChanged("WedStart"); } }

        /// <summary>
        /// Returns without checking any field, so it never throws, unlike the 36-character ID check
        /// in CustomerLocationLaborRateModel.Validate.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
