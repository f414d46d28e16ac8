/*
 * Holds one record's customer, location, staff and scheduling values, with the dates as nullable
 * values. Each setter stores into a private field and then calls NotifyPropertyChanged from
 * BaseModel with the property's name. Properties do not depend on one another, so callers may fill
 * them in any order.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewListJobsModel : BaseModel
    {
        /// <summary>
        /// The three dates are DateTime? and start as null. No ordering is checked, so
        /// Actual_End_Date may be set earlier than Start_Date.
        /// </summary>
        private DateTime? _Actual_End_Date;
        public DateTime? Actual_End_Date { get { return _Actual_End_Date; } set { _Actual_End_Date = value; NotifyPropertyChanged("Actual_End_Date"); } }
        private string _Customer;
        public string Customer { get { return _Customer; } set { _Customer = value; NotifyPropertyChanged("Customer"); } }
        private string _Customer_First_Name;
        public string Customer_First_Name { get { return _Customer_First_Name; } set { _Customer_First_Name = value; NotifyPropertyChanged("Customer_First_Name"); } }
        /// <summary>
        /// Customer_Full_Name is stored, not built from Customer_First_Name and Customer_Last_Name,
        /// so the three can disagree.
        /// </summary>
        private string _Customer_Full_Name;
        public string Customer_Full_Name { get { return _Customer_Full_Name; } set { _Customer_Full_Name = value; NotifyPropertyChanged("Customer_Full_Name"); } }
        private string _Customer_Last_Name;
        public string Customer_Last_Name { get { return _Customer_Last_Name; } set { _Customer_Last_Name = value; NotifyPropertyChanged("Customer_Last_Name"); } }
        /// <summary>
        /// Inactive_Job is a bool that defaults to false, whereas the invoice and item models keep
        /// comparable flags as ints.
        /// </summary>
        private bool _Inactive_Job;
        public bool Inactive_Job { get { return _Inactive_Job; } set { _Inactive_Job = value; NotifyPropertyChanged("Inactive_Job"); } }
        private string _Internal_ID_JobID;
        public string Internal_ID_JobID { get { return _Internal_ID_JobID; } set { _Internal_ID_JobID = value; NotifyPropertyChanged("Internal_ID_JobID"); } }
        private string _Job_Name;
        public string Job_Name { get { return _Job_Name; } set { _Job_Name = value; NotifyPropertyChanged("Job_Name"); } }
        /// <summary>
        /// Job_Status is free text, and nothing here ties it to Inactive_Job or to the end dates.
        /// </summary>
        private string _Job_Status;
        public string Job_Status { get { return _Job_Status; } set { _Job_Status = value; NotifyPropertyChanged("Job_Status"); } }
        private string _Location;
        public string Location { get { return _Location; } set { _Location = value; NotifyPropertyChanged("Location"); } }
        private string _Location_Name;
        public string Location_Name { get { return _Location_Name; } set { _Location_Name = value; NotifyPropertyChanged("Location_Name"); } }
        private DateTime? _Projected_End_Date;
        public DateTime? Projected_End_Date { get { return _Projected_End_Date; } set { _Projected_End_Date = value; NotifyPropertyChanged("Projected_End_Date"); } }
        private string _Sales_Person;
        public string Sales_Person { get { return _Sales_Person; } set { _Sales_Person = value; NotifyPropertyChanged("Sales_Person"); } }
        private string _Sales_Person_Name;
        public string Sales_Person_Name { get { return _Sales_Person_Name; } set { _Sales_Person_Name = value; NotifyPropertyChanged("Sales_Person_Name"); } }
        private DateTime? _Start_Date;
        public DateTime? Start_Date { get { return _Start_Date; } set { _Start_Date = value; NotifyPropertyChanged("Start_Date"); } }
        /// <summary>
        /// Supervisor and Supervisor_Name are assigned separately, so changing one leaves the other
        /// as it was.
        /// </summary>
        private string _Supervisor;
        public string Supervisor { get { return _Supervisor; } set { _Supervisor = value; NotifyPropertyChanged("Supervisor"); } }
        private string _Supervisor_Name;
        public string Supervisor_Name { get { return _Supervisor_Name; } set { _Supervisor_Name = value; NotifyPropertyChanged("Supervisor_Name"); } }
    }
}
