/*
 * Describes a dispatch status: its name and order, flags such as Leave, Mobile, Notify and
 * StatusBillable, a notification subject and body, and a tech ID to transfer to. It also has five
 * fields named for dispatch date, dispatch time, time on, time off and user name, each chosen from
 * Clear, DoNothing, Set or SetIfEmpty. Each of the five uses its own enum type, so a value from
 * one cannot be assigned to another field without a cast. Validate performs no checks.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class DispatchStatusCodeModel : BaseModel
    {
        /// <summary>
        /// Members take the implicit values 0 to 3 in order, so Clear is 0. Clear, not DoNothing,
        /// is therefore what a new instance holds. Inserting or reordering members shifts the
        /// numbers, and the four sibling enums below follow the same layout.
        /// </summary>
        public enum DispatchDateEnum
        {
            Clear,
            DoNothing,
            Set,
            SetIfEmpty
        }

        public enum DispatchTimeEnum
        {
            Clear,
            DoNothing,
            Set,
            SetIfEmpty
        }

        public enum TimeOffEnum
        {
            Clear,
            DoNothing,
            Set,
            SetIfEmpty
        }

        public enum TimeOnEnum
        {
            Clear,
            DoNothing,
            Set,
            SetIfEmpty
        }

        public enum UserNameEnum
        {
            Clear,
            DoNothing,
            Set,
            SetIfEmpty
        }

        /// <summary>
        /// A plain int; this class gives no named values for it and checks no range.
        /// </summary>
        private int _AHSStatus;
        public int AHSStatus { get { return _AHSStatus; } set { _AHSStatus = value; NotifyPropertyChanged("AHSStatus"); } }
        private DispatchStatusCodeModel.DispatchDateEnum _DispatchDate;
        public DispatchStatusCodeModel.DispatchDateEnum DispatchDate { get { return _DispatchDate; } set { _DispatchDate = value; NotifyPropertyChanged("DispatchDate"); } }
        private DispatchStatusCodeModel.DispatchTimeEnum _DispatchTime;
        public DispatchStatusCodeModel.DispatchTimeEnum DispatchTime { get { return _DispatchTime; } set { _DispatchTime = value; NotifyPropertyChanged("DispatchTime"); } }
        private bool _Leave;
        public bool Leave { get { return _Leave; } set { _Leave = value; NotifyPropertyChanged("Leave"); } }
        private bool _Mobile;
        public bool Mobile { get { return _Mobile; } set { _Mobile = value; NotifyPropertyChanged("Mobile"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private bool _Notify;
        public bool Notify { get { return _Notify; } set { _Notify = value; NotifyPropertyChanged("Notify"); } }
        /// <summary>
        /// A byte array held apart from NotifyRawHTML; setting one does not update the other.
        /// </summary>
        private byte[] _NotifyBody;
        public byte[] NotifyBody { get { return _NotifyBody; } set { _NotifyBody = value; NotifyPropertyChanged("NotifyBody"); } }
        private string _NotifyRawHTML;
        public string NotifyRawHTML { get { return _NotifyRawHTML; } set { _NotifyRawHTML = value; NotifyPropertyChanged("NotifyRawHTML"); } }
        private string _NotifySubject;
        public string NotifySubject { get { return _NotifySubject; } set { _NotifySubject = value; NotifyPropertyChanged("NotifySubject"); } }
        /// <summary>
        /// Stored as given. Nothing here keeps Order values unique or contiguous across status
        /// codes.
        /// </summary>
        private int _Order;
        public int Order { get { return _Order; } set { _Order = value; NotifyPropertyChanged("Order"); } }
        private string _OriginalName;
        public string OriginalName { get { return _OriginalName; } set { _OriginalName = value; NotifyPropertyChanged("OriginalName"); } }
        private bool _SetAssign;
        public bool SetAssign { get { return _SetAssign; } set { _SetAssign = value; NotifyPropertyChanged("SetAssign"); } }
        /// <summary>
        /// SetAssign and SetUnassgn are independent flags, so both can be true at once.
        /// </summary>
        private bool _SetUnassgn;
        public bool SetUnassgn { get { return _SetUnassgn; } set { _SetUnassgn = value; NotifyPropertyChanged("SetUnassgn"); } }
        private bool _StatusBillable;
        public bool StatusBillable { get { return _StatusBillable; } set { _StatusBillable = value; NotifyPropertyChanged("StatusBillable"); } }
        private DispatchStatusCodeModel.TimeOffEnum _TimeOff;
        public DispatchStatusCodeModel.TimeOffEnum TimeOff { get { return _TimeOff; } set { _TimeOff = value; NotifyPropertyChanged("TimeOff"); } }
        private DispatchStatusCodeModel.TimeOnEnum _TimeOn;
        public DispatchStatusCodeModel.TimeOnEnum TimeOn { get { return _TimeOn; } set { _TimeOn = value; NotifyPropertyChanged("TimeOn"); } }
        /// <summary>
        /// A tech ID string. Null or empty is accepted, and the value is not checked against any
        /// employee here.
        /// </summary>
        private string _TransferTechID;
        public string TransferTechID { get { return _TransferTechID; } set { _TransferTechID = value; NotifyPropertyChanged("TransferTechID"); } }
        private DispatchStatusCodeModel.UserNameEnum _UserName;
        public DispatchStatusCodeModel.UserNameEnum UserName { get { return _UserName; } set { _UserName = value; NotifyPropertyChanged("UserName"); } }

        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
