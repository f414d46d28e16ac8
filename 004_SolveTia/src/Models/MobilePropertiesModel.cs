/*
 * Carries a flat set of settings as one serializable, change-notifying record. It has ten-slot
 * numbered groups of int fields for agreement, customer, equipment and history, ten numbered
 * message subject and body pairs, payment method strings, on/off flags, counts, offsets and server
 * settings. Every property has a private backing field and a setter that stores the value and then
 * calls NotifyPropertyChanged with the property's name as a string. No setter compares, clamps or
 * validates, so any value is kept as given and a notification is raised even when the value is
 * unchanged. No property reads another, so they can be set in any order.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class MobilePropertiesModel : BaseModel
    {
        /// <summary>
        /// The numbered groups are declared in the order 1, 10, 2 … 9, so slot 10 sits right after
        /// slot 1. Each slot is a separate field, not an array element, so an eleventh slot would
        /// need a new field, a new property and a new name string. Every slot starts at 0 until
        /// set.
        /// </summary>
        private int _AgreementField1;
        /// <summary>
        /// Whenever a property is renamed, the string passed to NotifyPropertyChanged must be
        /// changed with it, since the compiler does not check it; the same holds for every property
        /// below.
        /// </summary>
        public int AgreementField1 { get { return _AgreementField1; } set { _AgreementField1 = value; NotifyPropertyChanged("AgreementField1"); } }
        private int _AgreementField10;
        public int AgreementField10 { get { return _AgreementField10; } set { _AgreementField10 = value; NotifyPropertyChanged("AgreementField10"); } }
        private int _AgreementField2;
        public int AgreementField2 { get { return _AgreementField2; } set { _AgreementField2 = value; NotifyPropertyChanged("AgreementField2"); } }
        private int _AgreementField3;
        public int AgreementField3 { get { return _AgreementField3; } set { _AgreementField3 = value; NotifyPropertyChanged("AgreementField3"); } }
        private int _AgreementField4;
        public int AgreementField4 { get { return _AgreementField4; } set { _AgreementField4 = value; NotifyPropertyChanged("AgreementField4"); } }
        private int _AgreementField5;
        public int AgreementField5 { get { return _AgreementField5; } set { _AgreementField5 = value; NotifyPropertyChanged("AgreementField5"); } }
        private int _AgreementField6;
        public int AgreementField6 { get { return _AgreementField6; } set { _AgreementField6 = value; NotifyPropertyChanged("AgreementField6"); } }
        private int _AgreementField7;
        public int AgreementField7 { get { return _AgreementField7; } set { _AgreementField7 = value; NotifyPropertyChanged("AgreementField7"); } }
        private int _AgreementField8;
        public int AgreementField8 { get { return _AgreementField8; } set { _AgreementField8 = value; NotifyPropertyChanged("AgreementField8"); } }
        private int _AgreementField9;
        public int AgreementField9 { get { return _AgreementField9; } set { _AgreementField9 = value; NotifyPropertyChanged("AgreementField9"); } }
        /// <summary>
        /// The three Allow flags start false, so a freshly built instance has all of them off until
        /// they are assigned.
        /// </summary>
        private bool _AllowEditStatusTime;
        public bool AllowEditStatusTime { get { return _AllowEditStatusTime; } set { _AllowEditStatusTime = value; NotifyPropertyChanged("AllowEditStatusTime"); } }
        private bool _AllowNewCustomer;
        public bool AllowNewCustomer { get { return _AllowNewCustomer; } set { _AllowNewCustomer = value; NotifyPropertyChanged("AllowNewCustomer"); } }
        private bool _AllowNewDispatch;
        public bool AllowNewDispatch { get { return _AllowNewDispatch; } set { _AllowNewDispatch = value; NotifyPropertyChanged("AllowNewDispatch"); } }
        /// <summary>
        /// A free string with no link here to any list of allowed values; it starts null.
        /// </summary>
        private string _CompleteStatus;
        public string CompleteStatus { get { return _CompleteStatus; } set { _CompleteStatus = value; NotifyPropertyChanged("CompleteStatus"); } }
        /// <summary>
        /// Zero or negative values are stored as given; no minimum is enforced here.
        /// </summary>
        private int _Copies;
        public int Copies { get { return _Copies; } set { _Copies = value; NotifyPropertyChanged("Copies"); } }
        /// <summary>
        /// Same ten-slot layout and declaration order as the agreement group.
        /// </summary>
        private int _CustomerField1;
        public int CustomerField1 { get { return _CustomerField1; } set { _CustomerField1 = value; NotifyPropertyChanged("CustomerField1"); } }
        private int _CustomerField10;
        public int CustomerField10 { get { return _CustomerField10; } set { _CustomerField10 = value; NotifyPropertyChanged("CustomerField10"); } }
        private int _CustomerField2;
        public int CustomerField2 { get { return _CustomerField2; } set { _CustomerField2 = value; NotifyPropertyChanged("CustomerField2"); } }
        private int _CustomerField3;
        public int CustomerField3 { get { return _CustomerField3; } set { _CustomerField3 = value; NotifyPropertyChanged("CustomerField3"); } }
        private int _CustomerField4;
        public int CustomerField4 { get { return _CustomerField4; } set { _CustomerField4 = value; NotifyPropertyChanged("CustomerField4"); } }
        private int _CustomerField5;
        public int CustomerField5 { get { return _CustomerField5; } set { _CustomerField5 = value; NotifyPropertyChanged("CustomerField5"); } }
        private int _CustomerField6;
        public int CustomerField6 { get { return _CustomerField6; } set { _CustomerField6 = value; NotifyPropertyChanged("CustomerField6"); } }
        private int _CustomerField7;
        public int CustomerField7 { get { return _CustomerField7; } set { _CustomerField7 = value; NotifyPropertyChanged("CustomerField7"); } }
        private int _CustomerField8;
        public int CustomerField8 { get { return _CustomerField8; } set { _CustomerField8 = value; NotifyPropertyChanged("CustomerField8"); } }
        private int _CustomerField9;
        public int CustomerField9 { get { return _CustomerField9; } set { _CustomerField9 = value; NotifyPropertyChanged("CustomerField9"); } }
        /// <summary>
        /// A plain int with no unit or range enforced here; a negative value is kept as assigned.
        /// </summary>
        private int _DaysInAdvanceToSend;
        public int DaysInAdvanceToSend { get { return _DaysInAdvanceToSend; } set { _DaysInAdvanceToSend = value; NotifyPropertyChanged("DaysInAdvanceToSend"); } }
        /// <summary>
        /// Same ten-slot layout and declaration order as the agreement and customer groups.
        /// </summary>
        private int _EquipmentField1;
        public int EquipmentField1 { get { return _EquipmentField1; } set { _EquipmentField1 = value; NotifyPropertyChanged("EquipmentField1"); } }
        private int _EquipmentField10;
        public int EquipmentField10 { get { return _EquipmentField10; } set { _EquipmentField10 = value; NotifyPropertyChanged("EquipmentField10"); } }
        private int _EquipmentField2;
        public int EquipmentField2 { get { return _EquipmentField2; } set { _EquipmentField2 = value; NotifyPropertyChanged("EquipmentField2"); } }
        private int _EquipmentField3;
        public int EquipmentField3 { get { return _EquipmentField3; } set { _EquipmentField3 = value; NotifyPropertyChanged("EquipmentField3"); } }
        private int _EquipmentField4;
        public int EquipmentField4 { get { return _EquipmentField4; } set { _EquipmentField4 = value; NotifyPropertyChanged("EquipmentField4"); } }
        private int _EquipmentField5;
        public int EquipmentField5 { get { return _EquipmentField5; } set { _EquipmentField5 = value; NotifyPropertyChanged("EquipmentField5"); } }
        private int _EquipmentField6;
        public int EquipmentField6 { get { return _EquipmentField6; } set { _EquipmentField6 = value; NotifyPropertyChanged("EquipmentField6"); } }
        private int _EquipmentField7;
        public int EquipmentField7 { get { return _EquipmentField7; } set { _EquipmentField7 = value; NotifyPropertyChanged("EquipmentField7"); } }
        private int _EquipmentField8;
        public int EquipmentField8 { get { return _EquipmentField8; } set { _EquipmentField8 = value; NotifyPropertyChanged("EquipmentField8"); } }
        private int _EquipmentField9;
        public int EquipmentField9 { get { return _EquipmentField9; } set { _EquipmentField9 = value; NotifyPropertyChanged("EquipmentField9"); } }
        /// <summary>
        /// Typed as int rather than bool, so it can hold values other than 0 and 1; nothing here
        /// limits it.
        /// </summary>
        private int _EquipmentSendWithDispatch;
        public int EquipmentSendWithDispatch { get { return _EquipmentSendWithDispatch; } set { _EquipmentSendWithDispatch = value; NotifyPropertyChanged("EquipmentSendWithDispatch"); } }
        private bool _FlatRateTaxPrint;
        public bool FlatRateTaxPrint { get { return _FlatRateTaxPrint; } set { _FlatRateTaxPrint = value; NotifyPropertyChanged("FlatRateTaxPrint"); } }
        /// <summary>
        /// This class fixes no unit or minimum; the value is 0 until set.
        /// </summary>
        private int _GPSInterval;
        public int GPSInterval { get { return _GPSInterval; } set { _GPSInterval = value; NotifyPropertyChanged("GPSInterval"); } }
        /// <summary>
        /// Same ten-slot layout and declaration order as the other numbered int groups.
        /// </summary>
        private int _HistoryField1;
        public int HistoryField1 { get { return _HistoryField1; } set { _HistoryField1 = value; NotifyPropertyChanged("HistoryField1"); } }
        private int _HistoryField10;
        public int HistoryField10 { get { return _HistoryField10; } set { _HistoryField10 = value; NotifyPropertyChanged("HistoryField10"); } }
        private int _HistoryField2;
        public int HistoryField2 { get { return _HistoryField2; } set { _HistoryField2 = value; NotifyPropertyChanged("HistoryField2"); } }
        private int _HistoryField3;
        public int HistoryField3 { get { return _HistoryField3; } set { _HistoryField3 = value; NotifyPropertyChanged("HistoryField3"); } }
        private int _HistoryField4;
        public int HistoryField4 { get { return _HistoryField4; } set { _HistoryField4 = value; NotifyPropertyChanged("HistoryField4"); } }
        private int _HistoryField5;
        public int HistoryField5 { get { return _HistoryField5; } set { _HistoryField5 = value; NotifyPropertyChanged("HistoryField5"); } }
        private int _HistoryField6;
        public int HistoryField6 { get { return _HistoryField6; } set { _HistoryField6 = value; NotifyPropertyChanged("HistoryField6"); } }
        private int _HistoryField7;
        public int HistoryField7 { get { return _HistoryField7; } set { _HistoryField7 = value; NotifyPropertyChanged("HistoryField7"); } }
        private int _HistoryField8;
        public int HistoryField8 { get { return _HistoryField8; } set { _HistoryField8 = value; NotifyPropertyChanged("HistoryField8"); } }
        private int _HistoryField9;
        public int HistoryField9 { get { return _HistoryField9; } set { _HistoryField9 = value; NotifyPropertyChanged("HistoryField9"); } }
        /// <summary>
        /// Held as a plain int instead of an enum, so any number is accepted.
        /// </summary>
        private int _InvoiceType;
        public int InvoiceType { get { return _InvoiceType; } set { _InvoiceType = value; NotifyPropertyChanged("InvoiceType"); } }
        /// <summary>
        /// LeftOffset and TopOffset are decimals and keep fractional values exactly as assigned;
        /// both start at 0.
        /// </summary>
        private decimal _LeftOffset;
        public decimal LeftOffset { get { return _LeftOffset; } set { _LeftOffset = value; NotifyPropertyChanged("LeftOffset"); } }
        /// <summary>
        /// MapPointServerID is a string and MapPointServerPort an int, while the separate Port
        /// property is a string. The two ports are independent fields, and setting one never
        /// changes the other.
        /// </summary>
        private string _MapPointServerID;
        public string MapPointServerID { get { return _MapPointServerID; } set { _MapPointServerID = value; NotifyPropertyChanged("MapPointServerID"); } }
        private int _MapPointServerPort;
        public int MapPointServerPort { get { return _MapPointServerPort; } set { _MapPointServerPort = value; NotifyPropertyChanged("MapPointServerPort"); } }
        /// <summary>
        /// A zero or negative value is stored as given.
        /// </summary>
        private int _MaxCallsPerTech;
        public int MaxCallsPerTech { get { return _MaxCallsPerTech; } set { _MaxCallsPerTech = value; NotifyPropertyChanged("MaxCallsPerTech"); } }
        /// <summary>
        /// Bodies and subjects are matched only by their number. They are separate fields, and
        /// nothing checks that a body has a subject or the reverse.
        /// </summary>
        private string _MessageBody1;
        public string MessageBody1 { get { return _MessageBody1; } set { _MessageBody1 = value; NotifyPropertyChanged("MessageBody1"); } }
        private string _MessageBody10;
        public string MessageBody10 { get { return _MessageBody10; } set { _MessageBody10 = value; NotifyPropertyChanged("MessageBody10"); } }
        private string _MessageBody2;
        public string MessageBody2 { get { return _MessageBody2; } set { _MessageBody2 = value; NotifyPropertyChanged("MessageBody2"); } }
        private string _MessageBody3;
        public string MessageBody3 { get { return _MessageBody3; } set { _MessageBody3 = value; NotifyPropertyChanged("MessageBody3"); } }
        private string _MessageBody4;
        public string MessageBody4 { get { return _MessageBody4; } set { _MessageBody4 = value; NotifyPropertyChanged("MessageBody4"); } }
        private string _MessageBody5;
        public string MessageBody5 { get { return _MessageBody5; } set { _MessageBody5 = value; NotifyPropertyChanged("MessageBody5"); } }
        private string _MessageBody6;
        public string MessageBody6 { get { return _MessageBody6; } set { _MessageBody6 = value; NotifyPropertyChanged("MessageBody6"); } }
        private string _MessageBody7;
        public string MessageBody7 { get { return _MessageBody7; } set { _MessageBody7 = value; NotifyPropertyChanged("MessageBody7"); } }
        private string _MessageBody8;
        public string MessageBody8 { get { return _MessageBody8; } set { _MessageBody8 = value; NotifyPropertyChanged("MessageBody8"); } }
        private string _MessageBody9;
        public string MessageBody9 { get { return _MessageBody9; } set { _MessageBody9 = value; NotifyPropertyChanged("MessageBody9"); } }
        /// <summary>
        /// Declared in the same 1, 10, 2 … 9 order as the bodies; each starts null, not empty.
        /// </summary>
        private string _MessageSubject1;
        public string MessageSubject1 { get { return _MessageSubject1; } set { _MessageSubject1 = value; NotifyPropertyChanged("MessageSubject1"); } }
        private string _MessageSubject10;
        public string MessageSubject10 { get { return _MessageSubject10; } set { _MessageSubject10 = value; NotifyPropertyChanged("MessageSubject10"); } }
        private string _MessageSubject2;
        public string MessageSubject2 { get { return _MessageSubject2; } set { _MessageSubject2 = value; NotifyPropertyChanged("MessageSubject2"); } }
        private string _MessageSubject3;
        public string MessageSubject3 { get { return _MessageSubject3; } set { _MessageSubject3 = value; NotifyPropertyChanged("MessageSubject3"); } }
        private string _MessageSubject4;
        public string MessageSubject4 { get { return _MessageSubject4; } set { _MessageSubject4 = value; NotifyPropertyChanged("MessageSubject4"); } }
        private string _MessageSubject5;
        public string MessageSubject5 { get { return _MessageSubject5; } set { _MessageSubject5 = value; NotifyPropertyChanged("MessageSubject5"); } }
        private string _MessageSubject6;
        public string MessageSubject6 { get { return _MessageSubject6; } set { _MessageSubject6 = value; NotifyPropertyChanged("MessageSubject6"); } }
        private string _MessageSubject7;
        public string MessageSubject7 { get { return _MessageSubject7; } set { _MessageSubject7 = value; NotifyPropertyChanged("MessageSubject7"); } }
        private string _MessageSubject8;
        public string MessageSubject8 { get { return _MessageSubject8; } set { _MessageSubject8 = value; NotifyPropertyChanged("MessageSubject8"); } }
        private string _MessageSubject9;
        public string MessageSubject9 { get { return _MessageSubject9; } set { _MessageSubject9 = value; NotifyPropertyChanged("MessageSubject9"); } }
        /// <summary>
        /// Any int is kept, including 0 or a negative count.
        /// </summary>
        private int _NumberOfHistoryRecords;
        public int NumberOfHistoryRecords { get { return _NumberOfHistoryRecords; } set { _NumberOfHistoryRecords = value; NotifyPropertyChanged("NumberOfHistoryRecords"); } }
        /// <summary>
        /// One string per payment method; each starts null, and none is checked against the others
        /// for duplicates.
        /// </summary>
        private string _PaymentMethodAMEX;
        public string PaymentMethodAMEX { get { return _PaymentMethodAMEX; } set { _PaymentMethodAMEX = value; NotifyPropertyChanged("PaymentMethodAMEX"); } }
        private string _PaymentMethodCash;
        public string PaymentMethodCash { get { return _PaymentMethodCash; } set { _PaymentMethodCash = value; NotifyPropertyChanged("PaymentMethodCash"); } }
        private string _PaymentMethodCheck;
        public string PaymentMethodCheck { get { return _PaymentMethodCheck; } set { _PaymentMethodCheck = value; NotifyPropertyChanged("PaymentMethodCheck"); } }
        private string _PaymentMethodCreditCard;
        public string PaymentMethodCreditCard { get { return _PaymentMethodCreditCard; } set { _PaymentMethodCreditCard = value; NotifyPropertyChanged("PaymentMethodCreditCard"); } }
        private string _PaymentMethodDiscover;
        public string PaymentMethodDiscover { get { return _PaymentMethodDiscover; } set { _PaymentMethodDiscover = value; NotifyPropertyChanged("PaymentMethodDiscover"); } }
        private string _PaymentMethodMasterCard;
        public string PaymentMethodMasterCard { get { return _PaymentMethodMasterCard; } set { _PaymentMethodMasterCard = value; NotifyPropertyChanged("PaymentMethodMasterCard"); } }
        private string _PaymentMethodVisa;
        public string PaymentMethodVisa { get { return _PaymentMethodVisa; } set { _PaymentMethodVisa = value; NotifyPropertyChanged("PaymentMethodVisa"); } }
        /// <summary>
        /// Unlike MapPointServerPort, this is a string, so this class does not parse or range-check
        /// it.
        /// </summary>
        private string _Port;
        public string Port { get { return _Port; } set { _Port = value; NotifyPropertyChanged("Port"); } }
        /// <summary>
        /// Follows the same rules as LeftOffset: a decimal, stored as given, starting at 0.
        /// </summary>
        private decimal _TopOffset;
        public decimal TopOffset { get { return _TopOffset; } set { _TopOffset = value; NotifyPropertyChanged("TopOffset"); } }
        /// <summary>
        /// A single string that this class neither parses nor splits.
        /// </summary>
        private string _UpdateFlags;
        public string UpdateFlags { get { return _UpdateFlags; } set { _UpdateFlags = value; NotifyPropertyChanged("UpdateFlags"); } }
    }
}
