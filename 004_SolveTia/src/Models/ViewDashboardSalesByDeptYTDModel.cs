/*
 * Holds one department's year-to-date sales amount for the dashboard. The department code is kept
 * apart from its display name, and the amount is a decimal. Setters notify by property name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewDashboardSalesByDeptYTDModel : BaseModel
    {
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        private string _Department;
        public string Department { get { return _Department; } set { _Department = value; NotifyPropertyChanged("Department"); } }
        private string _Department_Name;
        public string Department_Name { get { return _Department_Name; } set { _Department_Name = value; NotifyPropertyChanged("Department_Name"); } }
    }
}
