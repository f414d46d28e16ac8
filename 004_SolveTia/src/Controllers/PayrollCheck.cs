/*
 * Calculates one payroll check in place. It validates the check, computes each earning, addition,
 * deduction and contribution amount, runs every tax through PayrollTax.Calculate, and then fills
 * in items based on a percentage of net pay. Each stage writes amounts onto the check's Earnings
 * and Taxes lists and appends indented progress lines to the caller's Log. The stages must run in
 * order: percent-of-gross items read check.GrossAmount only after the fixed amounts are set, and
 * percent-of-net items read check.NetAmount only after taxes have run.
 */
using System;
using System.Collections.Generic;
using SolveTia.Models;
using SolveTia.DataAccessLayer;

namespace SolveTia.Controllers
{
    public class PayrollCheck
    {
        /// <summary>
        /// Throws a plain Exception before touching the Log when the employee number is null or
        /// empty or there are no earnings lines.
        /// </summary>
        public static void Calculate(PayrollCheckModel check, List<string> Log)
        {
            if (String.IsNullOrEmpty(check.EmployeeNumber))
            {
                throw new Exception("Employee number has not been set");
            }

            if (check.Earnings.Count == 0)
            {
                throw new Exception("No earnings items have been set");
            }

            Log.Add("Calculating paycheck for " + check.EmployeeName + " " + check.EmployeeNumber);

            CalculateGrossPayItems(check, Log);
            CalculateTaxItems(check, Log);
            CalculateNetPayItems(check, Log);

            Log.Add("    Net: " + check.NetAmount.ToString("n2"));
        }

        private static void CalculateGrossPayItems(PayrollCheckModel check, List<string> Log)
        {
            int SalaryCount = 0;
            decimal SalaryTotal = 0.0M;
            decimal SalaryFirstItem = 0.0M;
            decimal SalaryCalculatedTotal;

            Log.Add("    Calculating Gross Pay Items");

            //Figure out if we have multiple salary codes, and if so figure out the percentages based on the total
            Log.Add("        Calculate wage items");

            // Resets every earning's SalaryPercentage to 1 and counts the salary lines. It keeps
            // the first salary's full per-period amount as the target the salary lines must sum
            // to, e.g. rate 52000 over 26 periods gives 2000.00.
            foreach (PayrollEarningModel earnings in check.Earnings)
            {
                earnings.SalaryPercentage = 1.0M;

                if (earnings.PayType == PayrollEarningModel.PRPayType.Salary)
                {
                    SalaryCount++;
                    SalaryTotal = SalaryTotal + earnings.Quantity;

                    if (SalaryCount == 1)
                        SalaryFirstItem = Math.Round(earnings.Rate / (decimal)check.PayPeriods * earnings.SalaryPercentage, 2); //Back out the first salary as a raw total
                }
            }

            if (SalaryCount > 1)
            {
                foreach (PayrollEarningModel earnings in check.Earnings)
                {
                    if (earnings.PayType == PayrollEarningModel.PRPayType.Salary)
                    {
                        if (SalaryTotal != 0.0M)
                            earnings.SalaryPercentage = (earnings.Quantity / SalaryTotal);
                        else
                            earnings.SalaryPercentage = 0.0M;
                    }
                }
            }

            //Now meta multipliers applied, calculate items
            SalaryCalculatedTotal = 0.0M;

            foreach (PayrollEarningModel earnings in check.Earnings)
            {
                if (earnings.PayItemType == PayrollEarningModel.PRItemType.Wage)
                {
                    switch (earnings.PayType)
                    {
                        case PayrollEarningModel.PRPayType.Salary:
                            // Each salary line divides its own Rate by the pay periods, scales it
                            // by its share and is rounded to cents on its own.
                            earnings.Amount = Math.Round(earnings.Rate / (decimal)check.PayPeriods * earnings.SalaryPercentage, 2);
                            SalaryCalculatedTotal = SalaryCalculatedTotal + earnings.Amount;
                            if (earnings.SalaryPercentage == 1.0M)
                                Log.Add("            Calculated salary for " + earnings.PayItemName + ": " + earnings.Amount.ToString("n2"));
                            else
                                Log.Add("            Calculated salary for " + earnings.PayItemName + ": " + earnings.Amount.ToString("n2") + " (" + (earnings.SalaryPercentage * 100).ToString() + "% of allocated salary)");
                            break;
                        case PayrollEarningModel.PRPayType.Hourly:
                            // Hourly lines are Rate × Quantity hours, e.g. 40 hours at 25.00 give
                            // 1000.00.
                            earnings.Amount = Math.Round(earnings.Rate * earnings.Quantity, 2);
                            Log.Add("            Calculated hourly pay " + earnings.Quantity + " hours for " + earnings.PayItemName + ": " + earnings.Amount.ToString("n2"));
                            break;
                        case PayrollEarningModel.PRPayType.Bonus:
                        case PayrollEarningModel.PRPayType.Commission:
                        case PayrollEarningModel.PRPayType.FlatAmount:
                            // Bonus, commission and flat lines pay their Rate as a fixed amount;
                            // Quantity is not used.
                            earnings.Amount = Math.Round(earnings.Rate, 2);
                            Log.Add("            " + earnings.PayItemName + ": " + earnings.Amount.ToString("n2"));
                            break;
                    }
                }
            }

            //If the salary paid first is wrong, adjust by the amount over/under
            if (SalaryCount > 0)
            {
                // Any gap between the target and the rounded salary total goes onto the first
                // salary line only. For example, three equal shares of 2000.00 round to 666.67
                // each, totalling 2000.01, so the first line is cut by 0.01 to 666.66.
                if (SalaryFirstItem != SalaryCalculatedTotal)
                {
                    foreach (PayrollEarningModel earnings in check.Earnings)
                    {
                        if (earnings.PayType == PayrollEarningModel.PRPayType.Salary)
                        {
                            decimal Adjustment = Math.Round(SalaryFirstItem - SalaryCalculatedTotal, 2);
                            earnings.Amount = earnings.Amount + Adjustment;
                            Log.Add("            Adjusted first salary item by " + Adjustment.ToString("n2"));
                            break;
                        }
                    }
                }
            }

            Log.Add("        Calculate additions/deductions");

            // Flat, hours and quantity amounts keep the sign of Rate as entered. Percent-of-gross
            // and percent-of-net lines are zeroed here and filled by later passes.
            foreach (PayrollEarningModel emp in check.Earnings)
            {
                switch (emp.PayItemType)
                {
                    case PayrollEarningModel.PRItemType.Addition:
                    case PayrollEarningModel.PRItemType.Deduction:
                    case PayrollEarningModel.PRItemType.CompanyContribution:
                        switch (emp.PayAddDedType)
                        {
                            case PayrollEarningModel.PRAdditionDeductionType.FlatAmount:
                                emp.Amount = Math.Round(emp.Rate, 2);
                                Log.Add("            " + emp.PayItemName + ": " + emp.Amount.ToString("n2"));
                                break;
                            case PayrollEarningModel.PRAdditionDeductionType.Hours:
                                // Hours items multiply the rate by the check's TotalHours, not by
                                // the line's own Quantity.
                                emp.Amount = Math.Round(emp.Rate * check.TotalHours, 2);
                                Log.Add("            Calculated " + emp.Rate.ToString("n2") + " x " + check.TotalHours.ToString() + " hours for " + emp.PayItemName + ": " + emp.Amount.ToString("n2"));
                                break;
                            case PayrollEarningModel.PRAdditionDeductionType.PercentGross:
                                //These are calculated in a second pass 
                                emp.Amount = 0.0M;
                                break;
                            case PayrollEarningModel.PRAdditionDeductionType.PercentNet:
                                //These are calculated in a second pass 
                                emp.Amount = 0.0M;
                                break;

                            case PayrollEarningModel.PRAdditionDeductionType.Quantity:
                                emp.Amount = Math.Round(emp.Rate * emp.Quantity, 2);
                                Log.Add("            Calculated " + emp.Rate.ToString("n3") + " x " + emp.Quantity.ToString() + " quantity for " + emp.PayItemName + ": " + emp.Amount.ToString("n2"));
                                break;
                        }
                        break;
                }
            }

            //Calculate additions/deductions based on a percentage of gross pay
            decimal Gross = check.GrossAmount;

            // Gross is read once before this loop, so an amount set here does not change the base
            // for the next item.
            Log.Add("        Calculate additions/deductions based on percentage of gross pay");
            foreach (PayrollEarningModel emp in check.Earnings)
            {
                switch (emp.PayItemType)
                {
                    case PayrollEarningModel.PRItemType.Addition:
                    case PayrollEarningModel.PRItemType.Deduction:
                    case PayrollEarningModel.PRItemType.CompanyContribution:
                        switch (emp.PayAddDedType)
                        {
                            case PayrollEarningModel.PRAdditionDeductionType.PercentGross:
                                // Additions get a positive share, while deductions and company
                                // contributions get a negative one; e.g. a 5% deduction on a gross
                                // of 2000.00 is -100.
                                if (emp.PayItemType == PayrollEarningModel.PRItemType.Addition)
                                    emp.Amount = Gross * (emp.Rate / 100M);
                                else
                                    emp.Amount = -(Gross * (emp.Rate / 100M));
                                Log.Add("            Calculated " + emp.PayItemName + " at " + emp.Rate.ToString("n3") + "% of gross: " + emp.Amount.ToString("n2"));
                                break;
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// Taxes are done in two passes with complementary conditions, so each tax line is
        /// calculated once: first the federal income tax lines with no CompanyAccountID, whose
        /// amounts are summed, then every other line.
        /// </summary>
        private static void CalculateTaxItems(PayrollCheckModel check, List<string> Log)
        {
            //First process taxes that are not associated with a mandatory deduction

            //Note: The federal withholdings are already calculated at the gross pay entry screen.  The calculated 
            //federal withholdings are stored in check.Taxes for each individual federal tax amount (only a single one will have
            //this)
            decimal FedTotalAfter;
            FedTotalAfter = 0.0M;
            foreach (PayrollTaxModel tax in check.Taxes)
            {
                if (tax.ReportingType == PayrollEarningModel.PRReportingType.FedIncomeTax && String.IsNullOrEmpty(tax.CompanyAccountID))
                {
                    //If a 401k deduction was checked and this is the federal tax withholding, it means
                    //we do NOT want to calculate the federal withholdings but use the ones that came with the check
                    //by using tax.FederalWithholding = 0.0M
                    tax.FederalWithholding = 0.0M;
                    PayrollTax.Calculate(tax, check.PayPeriods, Log);
                    FedTotalAfter = FedTotalAfter + tax.Amount;
                }
            }
            
            //Second process taxes that are associated with a mandatory deduction
            foreach (PayrollTaxModel tax in check.Taxes)
            {
                // The first-pass total is annualised and negated before being passed on, e.g.
                // 150.00 per period over 26 periods becomes -3900.00.
                if (tax.ReportingType != PayrollEarningModel.PRReportingType.FedIncomeTax || !String.IsNullOrEmpty(tax.CompanyAccountID))
                {
                    //Pass in the federal withholdings if this is not the federal withholding itself, this is so the calculation to adjust the withholdings
                    //will correctly calculate the numbers when a variable mandatory deduction is being used 
                    tax.FederalWithholding = -(FedTotalAfter * check.PayPeriods);
                    PayrollTax.Calculate(tax, check.PayPeriods, Log);
                }
            }
        }

        /// <summary>
        /// Only additions and deductions with a PercentNet type are set here; company contributions
        /// of that type keep the 0 from the gross pass. Net is read once, so these items do not
        /// shift each other's base; e.g. a 10% deduction on a net of 1500.00 becomes -150.00,
        /// rounded to cents.
        /// </summary>
        private static void CalculateNetPayItems(PayrollCheckModel check, List<string> Log)
        {
            decimal Net = check.NetAmount;

            Log.Add("    Calculating Net Pay Items");

            foreach (PayrollEarningModel emp in check.Earnings)
            {
                switch (emp.PayItemType)
                {
                    case PayrollEarningModel.PRItemType.Addition:
                    case PayrollEarningModel.PRItemType.Deduction:
                        switch (emp.PayAddDedType)
                        {
                            case PayrollEarningModel.PRAdditionDeductionType.PercentNet:
                                if (emp.PayItemType == PayrollEarningModel.PRItemType.Addition)
                                    emp.Amount = Math.Round(Net * (emp.Rate / 100M), 2);
                                else
                                    emp.Amount = Math.Round(-(Net * (emp.Rate / 100M)), 2);
                                Log.Add("        Calculated amount for " + emp.PayItemName + " based on " + emp.Rate.ToString() + "% of Net: " + emp.Amount.ToString("n2"));
                                break;
                        }
                        break;
                }
            }
        }
    }
}
