/*
 * Holds one job record for binding, with customer and location fields, supervisor and salesperson
 * IDs, dates, notes, and a status and type stored as integer enums. Each setter stores the value
 * and calls NotifyPropertyChanged with the property's name, without any range check. Nothing here
 * derives one field from another. For example, setting Status to eStatusClosed leaves
 * ActualEndDate unchanged.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class JobModel : BaseModel
    {
        /// <summary>The stored Jobs.JobStatus codes, as the desktop program's modJobEnum has them.</summary>
        public enum JobStatusEnum
        {
            /// <summary>
            /// The codes are spaced 100 apart and stored as numbers, so changing one alters how
            /// existing stored rows are read. A new JobModel's Status is 0, which is eStatusOpen.
            /// </summary>
            eStatusOpen = 0,
            eStatusPending = 100,
            eStatusClosed = 200
        }

        public enum JobTypeEnum
        {
            /// <summary>
            /// Warranty is stored as 100. An integer cast to JobTypeEnum is kept even when it has
            /// no name here.
            /// </summary>
            Warranty = 100
        }

        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        private DateTime? _ActualEndDate;
        public DateTime? ActualEndDate { get { return _ActualEndDate; } set { _ActualEndDate = value; NotifyPropertyChanged("ActualEndDate"); } }
        private bool _Certified;
        public bool Certified { get { return _Certified; } set { _Certified = value; NotifyPropertyChanged("Certified"); } }
        /// <summary>
        /// CustNo and CustomerName, and LocNo and LocationName, are separate strings. Setting an ID
        /// does not fill in or check its matching name.
        /// </summary>
        private string _CustNo;
        public string CustNo { get { return _CustNo; } set { _CustNo = value; NotifyPropertyChanged("CustNo"); } }
        private string _CustomerName;
        public string CustomerName { get { return _CustomerName; } set { _CustomerName = value; NotifyPropertyChanged("CustomerName"); } }
        private string _DefaultDeptID;
        public string DefaultDeptID { get { return _DefaultDeptID; } set { _DefaultDeptID = value; NotifyPropertyChanged("DefaultDeptID"); } }
        private string _JobID;
        public string JobID { get { return _JobID; } set { _JobID = value; NotifyPropertyChanged("JobID"); } }
        private string _LocationName;
        public string LocationName { get { return _LocationName; } set { _LocationName = value; NotifyPropertyChanged("LocationName"); } }
        private string _LocNo;
        public string LocNo { get { return _LocNo; } set { _LocNo = value; NotifyPropertyChanged("LocNo"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private string _Notes;
        public string Notes { get { return _Notes; } set { _Notes = value; NotifyPropertyChanged("Notes"); } }
        private string _OriginalName;
        public string OriginalName { get { return _OriginalName; } set { _OriginalName = value; NotifyPropertyChanged("OriginalName"); } }
        /// <summary>
        /// The three dates are nullable, so null means "not set". Nothing here checks that
        /// StartDate comes before ProjEndDate or ActualEndDate.
        /// </summary>
        private DateTime? _ProjEndDate;
        public DateTime? ProjEndDate { get { return _ProjEndDate; } set { _ProjEndDate = value; NotifyPropertyChanged("ProjEndDate"); } }
        private string _SalesPersonID;
        public string SalesPersonID { get { return _SalesPersonID; } set { _SalesPersonID = value; NotifyPropertyChanged("SalesPersonID"); } }
        private DateTime? _StartDate;
        public DateTime? StartDate { get { return _StartDate; } set { _StartDate = value; NotifyPropertyChanged("StartDate"); } }
        private JobModel.JobStatusEnum _Status;
        public JobModel.JobStatusEnum Status { get { return _Status; } set { _Status = value; NotifyPropertyChanged("Status"); } }
        private string _SupervisorID;
        public string SupervisorID { get { return _SupervisorID; } set { _SupervisorID = value; NotifyPropertyChanged("SupervisorID"); } }
        private JobModel.JobTypeEnum _Type;
        public JobModel.JobTypeEnum Type { get { return _Type; } set { _Type = value; NotifyPropertyChanged("Type"); } }
    }
}
