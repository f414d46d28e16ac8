/*
 * Gathers one payroll check: its earning and tax lines, the employee's details and the pay period
 * type. It derives totals from the lines on every read. GrossAmount, NetAmount and TotalHours
 * filter the Earnings and Taxes lists with LINQ, and nothing is cached, so a change to a line
 * shows up at the next read. Both lists start empty; if a caller replaces one with null, the LINQ
 * calls in these totals throw ArgumentNullException.
 */
using System;
using System.Collections.Generic;
using System.Linq;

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
        /// <summary>The earnings reported as gross wages.</summary>
        public decimal GrossAmount { get { return Math.Round(Earnings.Where(e => e.ReportingType == PayrollEarningModel.PRReportingType.GrossWages).Sum(e => e.Amount), 2); } }
        /// <summary>Earnings and taxes not posted to a company account; deductions and taxes are negative.</summary>
        public decimal NetAmount { get { return Math.Round(Earnings.Where(e => string.IsNullOrEmpty(e.CompanyAccountID)).Sum(e => e.Amount) + Taxes.Where(t => string.IsNullOrEmpty(t.CompanyAccountID)).Sum(t => t.Amount), 2); } }
        /// <summary>Checks a year for the pay period type; any other type counts as one.</summary>
        public int PayPeriods
        {
            get
            {
                // Yearly (6) and None have no case, so they fall to the default of 1, as does any
                // undefined code cast into the enum.
                switch (PayPeriodType)
                {
                    case PayrollEarningModel.PRPayPeriodType.Weekly: return 52;
                    case PayrollEarningModel.PRPayPeriodType.Biweekly: return 26;
                    case PayrollEarningModel.PRPayPeriodType.Semimonthly: return 24;
                    case PayrollEarningModel.PRPayPeriodType.Monthly: return 12;
                    default: return 1;
                }
            }
        }
        private PayrollEarningModel.PRPayPeriodType _PayPeriodType;
        public PayrollEarningModel.PRPayPeriodType PayPeriodType { get { return _PayPeriodType; } set { _PayPeriodType = value; NotifyPropertyChanged("PayPeriodType"); } }
        private List<PayrollTaxModel> _Taxes = new List<PayrollTaxModel>();
        public List<PayrollTaxModel> Taxes { get { return _Taxes; } set { _Taxes = value; NotifyPropertyChanged("Taxes"); } }
        /// <summary>The quantity of every wage item, whatever its pay type.</summary>
        public decimal TotalHours { get { return Earnings.Where(e => e.PayItemType == PayrollEarningModel.PRItemType.Wage).Sum(e => e.Quantity); } }
    }
}
