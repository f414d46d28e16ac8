/*
 * Carries one job's summary figures, keyed by JobID and Job_Name: estimated and actual cost,
 * income and profit, plus a variance. Each setter stores its field and then calls
 * NotifyPropertyChanged.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewReportJobReportSummaryModel : BaseModel
    {
        private decimal _Actual_Cost;
        public decimal Actual_Cost { get { return _Actual_Cost; } set { _Actual_Cost = value; NotifyPropertyChanged("Actual_Cost"); } }
        private decimal _Actual_Income;
        public decimal Actual_Income { get { return _Actual_Income; } set { _Actual_Income = value; NotifyPropertyChanged("Actual_Income"); } }
        private decimal _Actual_Profit;
        /// <summary>
        /// Actual_Profit, Estimated_Profit and Variance are stored, not computed. Setting
        /// Actual_Income to 500 and Actual_Cost to 300 leaves Actual_Profit at 0 until it is itself
        /// set to 200.
        /// </summary>
        public decimal Actual_Profit { get { return _Actual_Profit; } set { _Actual_Profit = value; NotifyPropertyChanged("Actual_Profit"); } }
        private decimal _Estimated_Cost;
        public decimal Estimated_Cost { get { return _Estimated_Cost; } set { _Estimated_Cost = value; NotifyPropertyChanged("Estimated_Cost"); } }
        private decimal _Estimated_Income;
        public decimal Estimated_Income { get { return _Estimated_Income; } set { _Estimated_Income = value; NotifyPropertyChanged("Estimated_Income"); } }
        private decimal _Estimated_Profit;
        public decimal Estimated_Profit { get { return _Estimated_Profit; } set { _Estimated_Profit = value; NotifyPropertyChanged("Estimated_Profit"); } }
        private string _Job_Name;
        public string Job_Name { get { return _Job_Name; } set { _Job_Name = value; NotifyPropertyChanged("Job_Name"); } }
        private string _JobID;
        /// <summary>
        /// JobID is a string, unlike the decimal figures, so it starts as null rather than 0.
        /// </summary>
        public string JobID { get { return _JobID; } set { _JobID = value; NotifyPropertyChanged("JobID"); } }
        private decimal _Variance;
        public decimal Variance { get { return _Variance; } set { _Variance = value; NotifyPropertyChanged("Variance"); } }
    }
}
