/*
 * Holds one pay record for an employee as a set of properties that report their changes. It has
 * string IDs for the record, the pay item, the department and the job, decimal amounts for the
 * rate, the limit and an additional amount, and two integer allowance counts. Every setter stores
 * the value and then calls NotifyPropertyChanged with the property's name, even when the new value
 * equals the old one. Validate performs no checks.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class EmployeePayModel : BaseModel
    {
        private decimal _AdditionalAmount;
        public decimal AdditionalAmount { get { return _AdditionalAmount; } set { _AdditionalAmount = value; NotifyPropertyChanged("AdditionalAmount"); } }
        private int _Allowances;
        public int Allowances { get { return _Allowances; } set { _Allowances = value; NotifyPropertyChanged("Allowances"); } }
        private string _ID;
        public string ID { get { return _ID; } set { _ID = value; NotifyPropertyChanged("ID"); } }
        private decimal _Limit;
        public decimal Limit { get { return _Limit; } set { _Limit = value; NotifyPropertyChanged("Limit"); } }
        /// <summary>
        /// OriginalID and OriginalPayItemID are kept apart from ID and PayItemID, and nothing in
        /// this class copies one into the other, so each pair must be set on its own.
        /// </summary>
        private string _OriginalID;
        public string OriginalID { get { return _OriginalID; } set { _OriginalID = value; NotifyPropertyChanged("OriginalID"); } }
        private string _OriginalPayItemID;
        public string OriginalPayItemID { get { return _OriginalPayItemID; } set { _OriginalPayItemID = value; NotifyPropertyChanged("OriginalPayItemID"); } }
        private string _PayDeptID;
        public string PayDeptID { get { return _PayDeptID; } set { _PayDeptID = value; NotifyPropertyChanged("PayDeptID"); } }
        private string _PayItemID;
        public string PayItemID { get { return _PayItemID; } set { _PayItemID = value; NotifyPropertyChanged("PayItemID"); } }
        private string _PayJobID;
        public string PayJobID { get { return _PayJobID; } set { _PayJobID = value; NotifyPropertyChanged("PayJobID"); } }
        private decimal _PayRate;
        public decimal PayRate { get { return _PayRate; } set { _PayRate = value; NotifyPropertyChanged("PayRate"); } }
        private int _SecondaryAllowances;
        public int SecondaryAllowances { get { return _SecondaryAllowances; } set { _SecondaryAllowances = value; NotifyPropertyChanged("SecondaryAllowances"); } }

        /// <summary>
        /// Accepts any values, including null IDs and negative amounts, and never throws.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
