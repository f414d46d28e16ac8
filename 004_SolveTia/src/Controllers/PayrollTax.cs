/*
 * Computes one payroll tax for a pay run from the earnings it applies to. It writes the taxable
 * base and the signed tax amount back onto the PayrollTaxModel and appends each step to the
 * caller's log. Calculate builds the base, gets the raw tax from CalculateTaxAmount, then applies
 * additional withholding, limits, a year-to-date correction and rounding. Formula taxes are
 * evaluated by CalculateTaxFormula with the Infragistics calc manager, which reports failures
 * through the static FormulaError.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;
using SolveTia.Models;



namespace SolveTia.Controllers
{
	public class PayrollTax
	{
		#region Members

		//*************************************************************************************************
		//  Members
		//*************************************************************************************************
		public static string FormulaError = "";

		#endregion Members

		#region Methods

		//*************************************************************************************************
		//  Methods
		//*************************************************************************************************
		public static void Calculate(PayrollTaxModel Tax, int PayPeriods, List<string> Log)
		{
			int lPayPeriods = 0;
			Log.Add("    Calculating tax " + Tax.PayItemName);

			lPayPeriods = PayPeriods;
			Log.Add("        Pay periods: " + lPayPeriods.ToString());

			// Reset so that a model calculated before does not add its old base to the sums below.
			Tax.Taxable = 0;

			switch (Tax.TaxBase)
			{
				case PayrollTaxModel.PRTaxBase.AnnualIncome:
					Log.Add("        Calculating tax based on annual income");
					foreach (PayrollEarningModel earning in Tax.AppliesTo)
					{
						// Annualizes the base, so 1,000 per period over 26 periods adds 26,000.
						// The tax is divided back to one period in CalculateTaxAmount, and Taxable
						// is divided back at the end of Calculate.
						decimal earningTaxable = earning.Amount * lPayPeriods;
						Tax.Taxable += earningTaxable;
						Log.Add("            Adding taxable income from " + earning.PayItemName + " for " + earningTaxable.ToString("n2"));
					}
					break;
				case PayrollTaxModel.PRTaxBase.GrossPay:
					Log.Add("            Calculating tax based on gross pay");
					foreach (PayrollEarningModel earning in Tax.AppliesTo)
					{
						decimal earningTaxable = earning.Amount;
						Tax.Taxable += earningTaxable;
						Log.Add("                Adding taxable income from " + earning.PayItemName + " for " + earningTaxable.ToString("n2"));
					}
					break;
			}

			decimal hours = 0;

			foreach (PayrollEarningModel earning in Tax.AppliesTo)
			{
				hours += earning.Quantity;
			}

			if (Tax.Taxable != 0)
			{
				Tax.Amount = CalculateTaxAmount(Tax, Tax.Taxable, true, PayPeriods, hours, Log);

				if (Tax.AddlWithholding != 0)
				{
					Tax.Amount += Tax.AddlWithholding;
					Log.Add("        Tax with additional withholding: " + Tax.Amount.ToString("n2"));
				}

				bool limited = false;

				switch (Tax.LimitType)
				{
					// Keeps only the part of the base above Limit. With Limit 7,000, TaxableYTD
					// 6,000 and Taxable 2,000, this gives 8,000 - 7,000 - 0 = 1,000. Amount was
					// already computed and is not changed here.
					case PayrollEarningModel.PRLimitType.LowerLimit:
						if (Tax.TaxableYTD + Tax.Taxable > Tax.Limit)
							Tax.Taxable = (Tax.TaxableYTD + Tax.Taxable) - Tax.Limit - Math.Max(0, (Tax.TaxableYTD - Tax.Limit));
						else
							Tax.Taxable = 0;
						break;
					default:
						// A positive Limit caps the tax, so Limit 100, Current 95 and Amount 10
						// give Amount 5. FICA types also cut Taxable back to Limit / TaxPercent *
						// 100, less TaxableYTD.
						if (Tax.Limit > 0)
						{
							if (Tax.Current + Tax.Amount >= Tax.Limit)
							{
								Tax.Amount = Tax.Limit - Tax.Current;
								Log.Add("        Tax limited to: " + Tax.Amount.ToString("n2"));

								if ((Tax.ReportingType == PayrollEarningModel.PRReportingType.CoPaidFICA || Tax.ReportingType == PayrollEarningModel.PRReportingType.FICA) && Tax.TaxPercent != 0)
								{
									decimal taxableLimit = Tax.Limit / Tax.TaxPercent * 100.0M;
									Tax.Taxable = taxableLimit - Tax.TaxableYTD;

									Log.Add("        Reduced Taxable: " + Tax.Taxable.ToString());
								}
								limited = true;
							}
						}
						else if (Tax.Limit < 0)
						{
							// A negative Limit mirrors the positive case for taxes carried as
							// negative values, capping once the running total reaches or passes
							// the limit.
							if (Tax.Current + Tax.Amount <= Tax.Limit)
							{
								Tax.Amount = Tax.Limit - Tax.Current;
								Log.Add("        Tax limited to: " + Tax.Amount.ToString("n2"));

								if ((Tax.ReportingType == PayrollEarningModel.PRReportingType.CoPaidFICA || Tax.ReportingType == PayrollEarningModel.PRReportingType.FICA) && Tax.TaxPercent != 0)
								{
									decimal taxableLimit = Tax.Limit / Tax.TaxPercent * 100.0M;
									Tax.Taxable = taxableLimit - Tax.TaxableYTD;

									Log.Add("        Reduced Taxable: " + Tax.Taxable.ToString());
								}
								limited = true;
							}
						}
						break;
				}

				// For percentage taxes not capped above, the tax on the whole year-to-date base is
				// recomputed without logging, and a gap under 0.5 is added to Amount. Example:
				// 6.2% of 10,000 is 620.00, and Current 582.33 plus Amount 37.66 is 619.99, so
				// Amount becomes 37.67.
				if (!limited && Tax.TaxMethod == PayrollTaxModel.PRTaxMethod.Percentage && Tax.TaxableYTD != 0 && Tax.AddlWithholding == 0)
				{
					decimal calculatedYTD = CalculateTaxAmount(Tax, Tax.TaxableYTD + Tax.Taxable, false, PayPeriods, hours, Log);
					decimal taxYTD = (Tax.Current + Tax.Amount);
					decimal difference = calculatedYTD - taxYTD;

					if (difference != 0 && Math.Abs(difference) < 0.5M)
						Tax.Amount += difference;
				}

				if (Tax.Rounded)
				{
					Log.Add("        Rounded to the nearest dollar");
					// decimal Math.Round with no mode rounds midpoints to even, so 12.50 gives 12
					// and 13.50 gives 14.
					Tax.Amount = Math.Round(Tax.Amount);
				}

				// Stored negated, so a tax of 37.67 is returned as -37.67.
				Tax.Amount = -Tax.Amount;
				Log.Add("        Final calculated tax: " + Tax.Amount.ToString("n2"));
			}
			else
			{
				Tax.Amount = 0;
				Log.Add("        Taxable amount is zero - tax not calculated");
			}

			// Returns an annual base to one period's worth. PayPeriods must be nonzero for
			// annual-income taxes, here and in CalculateTaxAmount, or the decimal division throws
			// DivideByZeroException.
			if (Tax.TaxBase == PayrollTaxModel.PRTaxBase.AnnualIncome)
				Tax.Taxable = Tax.Taxable / PayPeriods;
		}

		/// <summary>
		/// ToLog is false for the silent year-to-date recheck in Calculate. A tax method not
		/// handled below leaves the result at 0.
		/// </summary>
		private static decimal CalculateTaxAmount(PayrollTaxModel Tax, decimal TaxableAmount, bool ToLog, int PayPeriods, decimal TaxableHours, List<string> Log)
		{
			decimal calculatedTax = 0;

			if (ToLog)
				Log.Add("            Total taxable income: " + TaxableAmount.ToString("n2"));

			switch (Tax.TaxMethod)
			{
				case PayrollTaxModel.PRTaxMethod.Percentage:
					calculatedTax = TaxableAmount * (Tax.TaxPercent / 100);
					if (ToLog)
						Log.Add("        Calculated tax based on " + Tax.TaxPercent.ToString() + "%: " + calculatedTax.ToString("n2"));
					break;
				case PayrollTaxModel.PRTaxMethod.Hours:
					// TaxPercent works as an amount per hour here, so 40 hours at 0.25 is 10.00.
					calculatedTax = TaxableHours * Tax.TaxPercent;
					if (ToLog)
						Log.Add("        Calculated hourly tax based on " + Tax.TaxPercent.ToString() + ": " + calculatedTax.ToString("n2"));
					break;
				case PayrollTaxModel.PRTaxMethod.Formula:
					// The formula receives the year-to-date taxable including this amount,
					// together with the withholding, FICA and Medicare totals from the model.
					calculatedTax = CalculateTaxFormula(Tax.MaritalStatus, Tax.Allowances, Tax.SecAllowances, Tax.Formula, TaxableAmount, Tax.FederalWithholding, Tax.TaxableYTD + TaxableAmount, Tax.FICAYTD, Tax.MedicareYTD, Tax.MedicareYTDAdditional);
					if (ToLog)
						Log.Add("        Calculated tax based on formula: " + calculatedTax.ToString("n2"));
					break;
			}

			// Example: 5% of an annualized 26,000 is 1,300, which is 50.00 over 26 periods.
			if (Tax.TaxBase == PayrollTaxModel.PRTaxBase.AnnualIncome)
				calculatedTax /= PayPeriods;

			if (ToLog)
				Log.Add("        Calculated tax: " + calculatedTax.ToString("n2"));

			return calculatedTax;
		}

		/// <summary>
		/// Fills the placeholders in the formula text and evaluates it. On any failure it returns 0
		/// and records the exception message in FormulaError.
		/// </summary>
		private static decimal CalculateTaxFormula(PayrollTaxModel.PRMaritalStatus MaritalStatus, int Allowances, int SecAllowances, string Formula, decimal Wage, decimal FederalWithholding, decimal TaxableYTD, decimal FICAYTD, decimal MedicareYTD, decimal MedicareYTDAdditional)
		{
			FormulaError = string.Empty;

			string szForm = Formula;

			// Any marital status other than married is sent as S.
			string szMarital = "S";

			switch (MaritalStatus)
			{
				case PayrollTaxModel.PRMaritalStatus.StatusSingle:
					szMarital = "S";
					break;
				case PayrollTaxModel.PRMaritalStatus.StatusMarried:
					szMarital = "M";
					break;
			}

			// Numbers are inserted with ToString() under the current culture. Placeholders absent
			// from the formula are simply not replaced.
			szForm = szForm.Replace("{MaritalStatus}", szMarital);
			szForm = szForm.Replace("{Allowances}", Allowances.ToString());
			szForm = szForm.Replace("{SecAllowances}", SecAllowances.ToString());
			szForm = szForm.Replace("{Income}", Wage.ToString());
			szForm = szForm.Replace("{FedWitholdingYTD}", FederalWithholding.ToString());
			szForm = szForm.Replace("{FedWitholding}", FederalWithholding.ToString());
			szForm = szForm.Replace("{FICAYTD}", FICAYTD.ToString());
			szForm = szForm.Replace("{MedicareYTD}", MedicareYTD.ToString());
			szForm = szForm.Replace("{MedicareYTDAdditional}", MedicareYTDAdditional.ToString());
			szForm = szForm.Replace("{TaxableYTD}", TaxableYTD.ToString());

			// Removes layout whitespace so that a formula written over several lines is evaluated
			// as one expression.
			szForm = szForm.Replace("\n", "");
			szForm = szForm.Replace("\t", "");

			decimal calcTax = 0.0M;

			try
			{
				Infragistics.Win.UltraWinCalcManager.UltraCalcManager mgr = new Infragistics.Win.UltraWinCalcManager.UltraCalcManager();
				Infragistics.Win.CalcEngine.UltraCalcValue value = mgr.Calculate(szForm);

				// The engine's result is round-tripped through its string form. A non-numeric
				// result makes decimal.Parse throw, which the catch turns into 0.
				calcTax = decimal.Parse(value.Value.ToString());
			}
			catch (Exception ex)
			{
				calcTax = 0;
				FormulaError = ex.Message;
			}

			return calcTax;
		}

		#endregion Methods
	}
}
