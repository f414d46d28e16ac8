using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class PayrollCheckModel : BaseModel
    {
        private List<PayrollEarningModel> _Earnings = new List<PayrollEarningModel>();
        public List<PayrollEarningModel> Earnings { get { return _Earnings; } set { _Earnings = value; NotifyPropertyChanged("Earnings"); } }
        private string _EmployeeAddress;
        public string EmployeeAddress { get { return _EmployeeAddress; } set { _EmployeeAddress = value; NotifyPropertyChanged("EmployeeAddress"); } }
        private string _EmployeeName;
        public string EmployeeName { get { return _EmployeeName; } set { _EmployeeName = value; NotifyPropertyChanged("EmployeeName"); } }
        private string _EmployeeNumber;
        public string EmployeeNumber { get { return _EmployeeNumber; } set { _EmployeeNumber = value; NotifyPropertyChanged("EmployeeNumber"); } }
        private decimal _GrossAmount;
        public decimal GrossAmount { get { return _GrossAmount; } set { _GrossAmount = value; NotifyPropertyChanged("GrossAmount"); } }
        private decimal _NetAmount;
        public decimal NetAmount { get { return _NetAmount; } set { _NetAmount = value; NotifyPropertyChanged("NetAmount"); } }
        private int _PayPeriods;
        public int PayPeriods { get { return _PayPeriods; } set { _PayPeriods = value; NotifyPropertyChanged("PayPeriods"); } }
        private PayrollEarningModel.PRPayPeriodType _PayPeriodType;
        public PayrollEarningModel.PRPayPeriodType PayPeriodType { get { return _PayPeriodType; } set { _PayPeriodType = value; NotifyPropertyChanged("PayPeriodType"); } }
        private List<PayrollTaxModel> _Taxes = new List<PayrollTaxModel>();
        public List<PayrollTaxModel> Taxes { get { return _Taxes; } set { _Taxes = value; NotifyPropertyChanged("Taxes"); } }
        private decimal _TotalHours;
        public decimal TotalHours { get { return _TotalHours; } set { _TotalHours = value; NotifyPropertyChanged("TotalHours"); } }
    }
}
