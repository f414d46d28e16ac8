/*
 * Calculates one weekly check that has a single hourly wage and a single state withholding tax
 * computed by formula. It then checks the withheld amount, the taxable wage, the net pay, and that
 * PayrollTax.FormulaError stays empty, so the formula text with its placeholders, tabs and line
 * breaks must parse.
 */
using System.Collections.Generic;
using SolveTia.Controllers;
using SolveTia.Models;
using Xunit;

namespace SolveTia.Tests
{
    public class PayrollTests
    {
        [Fact]
        public void PayrollCheckTaxesTheAnnualisedWageByTheTaxTableFormula()
        {
            var wage = new PayrollEarningModel
            {
                PayItemName = "Hourly", PayItemType = PayrollEarningModel.PRItemType.Wage, PayType = PayrollEarningModel.PRPayType.Hourly,
                Rate = 25m, Quantity = 40m, ReportingType = PayrollEarningModel.PRReportingType.GrossWages
            };
            // A withholding formula as PRPayItem.Formula holds it: placeholders, line breaks and tabs.
            var tax = new PayrollTaxModel
            {
                PayItemName = "State withholding", ReportingType = PayrollEarningModel.PRReportingType.StateIncomeTax,
                TaxBase = PayrollTaxModel.PRTaxBase.AnnualIncome, TaxMethod = PayrollTaxModel.PRTaxMethod.Formula,
                MaritalStatus = PayrollTaxModel.PRMaritalStatus.StatusSingle, Allowances = 2,
                Formula = "IF(\"{MaritalStatus}\" = \"M\",\n\tMAX(0, ({Income} - 10400 - {Allowances} * 2600) * 0.05),\n\tMAX(0, ({Income} - {Allowances} * 2600) * 0.05))",
                AppliesTo = new List<PayrollEarningModel> { wage }
            };
            // The worked figures below assume this weekly period means 52 pay periods a year.
            var check = new PayrollCheckModel { EmployeeNumber = "E7", PayPeriodType = PayrollEarningModel.PRPayPeriodType.Weekly };
            check.Earnings.Add(wage);
            check.Taxes.Add(tax);

            PayrollCheck.Calculate(check, new List<string>());

            // 1,000.00 a week is 52,000.00 a year; (52,000 - 2 x 2,600) x 5% = 2,340.00 a year, 45.00 a week.
            Assert.Equal("", PayrollTax.FormulaError);
            // Withholding comes back negative. Taxable stays the weekly gross (25 x 40 = 1,000),
            // not the annual figure. Single status takes the formula's second branch, which has no
            // 10,400 deduction.
            Assert.Equal(-45m, tax.Amount);
            Assert.Equal(1000m, tax.Taxable);
            // Net pay is the 1,000 gross plus the -45 withholding.
            Assert.Equal(955m, check.NetAmount);
        }
    }
}
