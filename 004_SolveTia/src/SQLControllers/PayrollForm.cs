/*
 * Builds employer and per-employee payroll totals for the W2 fields over a date range, by querying
 * the ViewPayrollLedger view through ADODB. The first public Load calls
 * ListOfEmployeesWithActivePayroll to get the employee numbers seen in the range. It then passes
 * them to the list overload, which builds the Employer and calls the per-employee Load once per
 * number, rolling third-party sick pay up to the employer. The per-employee Load sums every ledger
 * row for one number, groups state and local tax by form name, then derives FUTA, FICA and box 12
 * values. LoadAsync runs the same chain on a new thread and hands the result, or null on any
 * exception, to a callback.
 */
using ADODB;
using SolveTia.Controllers.PayrollForm;
using SolveTia.Models.PayrollForm;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// All members are static and every query runs on Conn, which comes from SQLControllerBase or
    /// further up, not from this class.
    /// </summary>
    public class PayrollForm : SQLControllerBase
    {
        /// <summary>
        /// Shared between the public LoadAsync, which writes these fields, and the private
        /// LoadAsync, which reads them on the worker thread. Since they are static, each call
        /// overwrites the values of the one before it.
        /// </summary>
        private static System.Action<SolveTia.Models.PayrollForm.Employer> _resultsCallBack;
        /// <summary>
        /// The date range, employer details and callback are kept in static fields, not passed as
        /// arguments, because the parameterless thread entry point has no other way to receive
        /// them.
        /// </summary>
        static System.DateTime _beginDate;
        static System.DateTime _endDate;
        static string _fedIDNumber;
        static string _employerName;
        static string _employerAddress;
        static string _employerStreetAddress;
        static string _employerStreetAddress2;
        static string _city;
        static string _state;
        static string _zip;
        static string _phone;
        static string _fax;

        /// <summary>
        /// Returns at once; the Employer arrives later through resultsCallBack, which runs on the
        /// new worker thread and not on the caller's thread. Callers that touch UI or other
        /// thread-bound state must marshal from inside the callback.
        /// </summary>
        public static void LoadAsync(System.Action<SolveTia.Models.PayrollForm.Employer> resultsCallBack, System.DateTime BeginDate, System.DateTime EndDate,
            string FedIDNumber, string EmployerName, string EmployerAddress, string EmployerStreetAddress, string EmployerStreetAddress2, string City,
            string State, string Zip, string Phone, string Fax)
        {
            // Every field must be assigned before the thread starts below, because the worker
            // reads them with no other synchronisation.
            _resultsCallBack = resultsCallBack;
            _beginDate = BeginDate;
            _endDate = EndDate;
            _fedIDNumber = FedIDNumber;
            _employerName = EmployerName;
            _employerAddress = EmployerAddress;
            _employerStreetAddress = EmployerStreetAddress;
            _employerStreetAddress2 = EmployerStreetAddress2;
            _city = City;
            _state = State;
            _zip = Zip;
            _phone = Phone;
            _fax = Fax;

            // The method group binds to the parameterless LoadAsync overload, since a ThreadStart
            // delegate takes no arguments.
            System.Threading.Thread thread = new System.Threading.Thread(LoadAsync);
            thread.Start();
        }

        /// <summary>
        /// Thread entry point that runs the synchronous Load on the values stored by the public
        /// LoadAsync and reports the outcome through the stored callback.
        /// </summary>
        private static void LoadAsync()
        {
            try
            {
                // Any exception from the queries, casts or totals inside Load lands in the catch
                // below, so the callback is the only place a failure is reported.
                SolveTia.Models.PayrollForm.Employer employer = PayrollForm.Load(_beginDate, _endDate, _fedIDNumber, _employerName, _employerAddress, _employerStreetAddress, _employerStreetAddress2, _city, _state, _zip, _phone, _fax);
                _resultsCallBack(employer);
            }
            catch
            {
                // A null argument is the callback's signal that loading failed. If the first
                // callback call itself throws, this line runs as well, so the callback is then
                // invoked a second time with null.
                _resultsCallBack(null);
            }
        }

        /// <summary>
        /// Synchronous entry point: one query finds the employees with ledger activity in the
        /// range, then a second overload builds the Employer from that list. It also covers each
        /// employee's own query, so the database is read once plus once per employee.
        /// </summary>
        public static SolveTia.Models.PayrollForm.Employer Load(System.DateTime BeginDate, System.DateTime EndDate,
            string FedIDNumber, string EmployerName, string EmployerAddress, string EmployerStreetAddress, string EmployerStreetAddress2, string City,
            string State, string Zip, string Phone, string Fax)
        {
            // Rows are fetched from ViewPayrollLedger using only BeginDate and EndDate; the
            // employer fields play no part in which employees are chosen.
            List<string> Employees = ListOfEmployeesWithActivePayroll(BeginDate, EndDate);

            // The count of the found list becomes EmployeeCount, so it counts list entries,
            // including any repeated number.
            return Load(Employees, BeginDate, EndDate,
                FedIDNumber, EmployerName, EmployerAddress, EmployerStreetAddress, EmployerStreetAddress2, City,
                State, Zip, Phone, Fax, Employees.Count);
        }

        /// <summary>
        /// Returns the CheckTieEmpNo of every distinct name and number combination with a TransDate
        /// in the range, ordered by last name, then first name. A number stored under two spellings
        /// of a name appears twice, and an empty range gives an empty list.
        /// </summary>
        public static List<string> ListOfEmployeesWithActivePayroll(System.DateTime BeginDate, System.DateTime EndDate)
        {
            List<string> Employees = new List<string>();

            ADODB.Recordset theCurrentPage = new Recordset();
            // The end bound is EndDate's short date plus 11:59 PM, so rows timed after 11:59 PM on
            // the end day fall outside. Both dates come from ToShortDateString, so their text
            // follows the current thread culture and the database must parse that format.
            string theSqlStatement = "SELECT DISTINCT LastName, FirstName, CheckTieEmpNo FROM [ViewPayrollLedger] WHERE " +
                "[TransDate] BETWEEN '" + BeginDate.ToShortDateString() + "' AND '" + EndDate.ToShortDateString() +
                " 11:59 PM' ORDER BY LastName, FirstName, CheckTieEmpNo";

            // Forward-only and read-only, so the rows are read once in order and cannot be updated
            // through this recordset.
            theCurrentPage.Open(theSqlStatement, Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);

            // The loop tests EOF before each read, so an empty result skips it and returns an
            // empty list.
            while (!theCurrentPage.EOF)
            {
                // The cast needs a string value; a DBNull in CheckTieEmpNo raises an
                // InvalidCastException, since DBNull is not a string.
                Employees.Add((string)theCurrentPage.Fields["CheckTieEmpNo"].Value);

                theCurrentPage.MoveNext();
            }

            theCurrentPage.Close();

            return Employees;
        }

        /// <summary>
        /// Builds the Employer from the given fields, then loads and adds one Employee per entry in
        /// Employees, in list order. EmployeeCount is stored as given and is not checked against
        /// Employees.Count.
        /// </summary>
        public static SolveTia.Models.PayrollForm.Employer Load(List<string> Employees, System.DateTime BeginDate, System.DateTime EndDate,
            string FedIDNumber, string EmployerName, string EmployerAddress, string EmployerStreetAddress, string EmployerStreetAddress2, string City,
            string State, string Zip, string Phone, string Fax, int EmployeeCount)
        {
            // The submitter block copies the employer's ID, name, street lines, city, state and
            // zip, so both blocks always match. Only the employer block gets EmployerAddress,
            // phone and fax. Zip must not be null, because both split helpers call Split on it.
            Employer EmployerInfo = new Employer
            {
                FederalIDNumber = FedIDNumber,
                EmployerName = EmployerName,
                EmployerAddress = EmployerAddress,
                EmployerStreetAddress = EmployerStreetAddress,
                EmployerStreetAddress2 = EmployerStreetAddress2,
                EmployerCity = City,
                EmployerState = State,
                EmployerZip = ZipCodePortion(Zip),
                EmployerZipExtension = ZipCodeExtensionPortion(Zip),
                EmployerPhone = Phone,
                EmployerFax = Fax,
                EmployeeCount = EmployeeCount,

                //W2 Submitter info-
                SubmitterEIN = FedIDNumber,
                SubmitterName = EmployerName,
                SubmitterStreetAddress = EmployerStreetAddress,
                SubmitterStreetAddress2 = EmployerStreetAddress2,
                SubmitterCity = City,
                SubmitterState = State,
                SubmitterZip = ZipCodePortion(Zip),
                SubmitterZipExtension = ZipCodeExtensionPortion(Zip),
            };

            // One database query per entry; a repeated number is loaded and added twice, and its
            // sick pay is counted twice.
            foreach (string Employee in Employees)
            {
                // Resolves to the three-argument per-employee Load, which sums that employee's
                // ledger rows over the same range.
                SolveTia.Models.PayrollForm.Employee employee = Load(Employee, BeginDate, EndDate);

                EmployerInfo.Employees.Add(employee);

                // The employer flag only ever goes from false to true, so it ends up true if at
                // least one employee has third-party sick pay. Only those employees' withheld tax
                // is added to the employer total.
                if (employee.ThirdPartySickPayIndicator == true)
                {
                    EmployerInfo.ThirdPartySickPayIndicator = true;
                    EmployerInfo.IncomeTaxWithheldByPayerOfThirdPartySickPay += employee.IncomeTaxWithheldByPayerOfThirdPartySickPay;
                }
            }

            return EmployerInfo;
        }

        /// <summary>
        /// Returns the part before the first hyphen when a hyphen is present, else the whole input.
        /// For example "12345-6789" gives "12345", while "12345" comes back unchanged.
        /// </summary>
        private static string ZipCodePortion(string zip)
        {
            // Split keeps every piece, so "1-2-3" gives three parts and this helper returns "1".
            var quadZipCode = zip.Split('-');

            // No hyphen yields a one-element array, which takes this branch.
            if (quadZipCode.Length < 2) return zip;
            else return quadZipCode[0];
        }

        /// <summary>
        /// Counterpart of ZipCodePortion: returns the text after the first hyphen, up to any second
        /// one, or an empty string when there is none. "12345-6789" gives "6789", "12345" gives "",
        /// and "12345-" gives "" from the empty second part.
        /// </summary>
        private static string ZipCodeExtensionPortion(string zip)
        {
            string ExtensionZipCode = "";

            var quadZipCode = zip.Split('-');

            // A zip with no hyphen has no extension, so the empty string is returned.
            if (quadZipCode.Length < 2) return ExtensionZipCode;

            return quadZipCode[1];
        }

        /// <summary>
        /// Sums every ViewPayrollLedger row for one CheckTieEmpNo in the range into a new Employee.
        /// It then derives FUTA and FICA values, state and local groupings, box 12 entries and the
        /// retirement plan flag from those totals. Name and address come from the first row only.
        /// </summary>
        public static SolveTia.Models.PayrollForm.Employee Load(string Employee, System.DateTime BeginDate, System.DateTime EndDate)
        {
            SolveTia.Models.PayrollForm.Employee newEmployee = new SolveTia.Models.PayrollForm.Employee();

            // Unlike ListOfEmployeesWithActivePayroll, the end bound here is the day after EndDate
            // with no time, which BETWEEN treats as that day's midnight. Rows timed after 11:59 PM
            // on EndDate are therefore counted here, even though they did not put the employee on
            // the list.
            string sSqlStatement = "SELECT * FROM [ViewPayrollLedger] WHERE [TransDate] BETWEEN '" + BeginDate.ToShortDateString() +
                "' AND '" + EndDate.AddDays(1).ToShortDateString() + "'";

            // Single quotes in the number are doubled so it stays inside the SQL string literal,
            // so O'X becomes O''X. A null number concatenates as nothing and gives an empty
            // literal.
            sSqlStatement += " AND [CheckTieEmpNo] = '" + (Employee == null ? null : Employee.Replace("'", "''")) + "'";

            Recordset recordSet = new Recordset();
            recordSet.Open(sSqlStatement, Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);

            // These reads happen before the loop, so the query must return at least one row. With
            // none, ADO raises an error on the field access, which LoadAsync turns into a null
            // result.
            newEmployee.EmployeeNumber = (string)recordSet.Fields["CheckTieEmpNo"].Value;

            StringBuilder address = new StringBuilder();
            // Builds the multi-line mailing form: street line, an optional second line, then city,
            // two spaces, state, a space and zip. For instance, with no Add2 it reads "1 Main St",
            // a line break, then "Town  ST 12345".
            address.Append((string)recordSet.Fields["Add1"].Value + "\r\n");

            // A null or empty Add2 is left out so the address has no blank line. The string cast
            // still needs a string value, since a DBNull raises an InvalidCastException before
            // this check.
            if (!string.IsNullOrEmpty((string)recordSet.Fields["Add2"].Value))
            {
                address.Append((string)recordSet.Fields["Add2"].Value + "\r\n");
            }
            address.Append((string)recordSet.Fields["City"].Value + "  ");
            address.Append((string)recordSet.Fields["State"].Value);
            address.Append(" ");
            address.Append((string)recordSet.Fields["Zip"].Value);

            // The separate street, city, state and zip fields below hold the same first-row values
            // unformatted, with Zip and ZipExtension split by the helpers above.
            newEmployee.EmployeeAddress = address.ToString();
            newEmployee.StreetAddress = (string)recordSet.Fields["Add1"].Value;
            newEmployee.StreetAddress2 = (string)recordSet.Fields["Add2"].Value;
            newEmployee.City = (string)recordSet.Fields["City"].Value;
            newEmployee.State = (string)recordSet.Fields["State"].Value;
            newEmployee.Zip = ZipCodePortion((string)recordSet.Fields["Zip"].Value);
            newEmployee.ZipExtension = ZipCodeExtensionPortion((string)recordSet.Fields["Zip"].Value);

            newEmployee.EmployeeSSN = (string)recordSet.Fields["SocSecNum"].Value;
            newEmployee.EmployeeFirstName = (string)recordSet.Fields["FirstName"].Value;
            newEmployee.EmployeeLastName = (string)recordSet.Fields["LastName"].Value;
            newEmployee.EmployeeSuffix = (string)recordSet.Fields["Suffix"].Value;
            newEmployee.EmployeeMiddleName = (string)recordSet.Fields["MiddleName"].Value;

            // Blank codes and zero values are the defaults kept for any box 12 slot that the items
            // built after the loop do not fill.
            newEmployee.W2Box12aCode = "";
            newEmployee.W2Box12aValue = 0;
            newEmployee.W2Box12bCode = "";
            newEmployee.W2Box12bValue = 0;
            newEmployee.W2Box12cCode = "";
            newEmployee.W2Box12cValue = 0;
            newEmployee.W2Box12dCode = "";
            newEmployee.W2Box12dValue = 0;
            newEmployee.W2Box12Total = 0;

            // One pass over all rows. Each amount is cast as (decimal)(double), so the field must
            // hold a double, since an unboxing cast needs the exact type and a DBNull raises an
            // InvalidCastException. Most amounts are subtracted and the taxable bases and pay
            // figures are added, so a ledger value of -50 adds 50 to a subtracted total.
            while (!recordSet.EOF)
            {
                // FICALimit is recomputed on each row with a nonzero FICA taxable amount, so the
                // last such row decides it.
                if ((decimal)(double)recordSet.Fields["FICATaxable"].Value != 0)
                {
                    decimal limit = (decimal)(double)recordSet.Fields["PayItemLimit"].Value;
                    decimal taxPercent = (decimal)(double)recordSet.Fields["TaxPercent"].Value;

                    // Divides the row's limit by its rate as a fraction: a PayItemLimit of 620
                    // with a TaxPercent of 6.2 gives 620 / 0.062 = 10000. A TaxPercent of zero
                    // here raises a DivideByZeroException.
                    newEmployee.FICALimit = limit / (taxPercent / 100.0m);
                }

                // As with FICA, the last row with a nonzero FUTA taxable amount decides
                // FUTATaxPercent and FUTALimit, and both stay at their initial values if no row
                // qualifies.
                if ((decimal)(double)recordSet.Fields["FUTATaxable"].Value != 0)
                {
                    newEmployee.FUTATaxPercent = (decimal)(double)recordSet.Fields["TaxPercent"].Value;
                    newEmployee.FUTALimit = (decimal)(double)recordSet.Fields["PayItemLimit"].Value;
                }

                // Rows with a null or empty TaxFormName add nothing to the state or local lists
                // but still count in every total below.
                string taxFormName = (string)recordSet.Fields["TaxFormName"].Value;

                // At most one branch runs per row. A state amount wins over local, and local wins
                // over secondary local, so a row with both state and local amounts adds only to
                // the state group.
                if (!string.IsNullOrEmpty(taxFormName))
                {
                    // Grouping key is the form name: rows sharing a TaxFormName add into one State
                    // entry, matched with a case-sensitive Equals.
                    if ((decimal)(double)recordSet.Fields["StateIncomeTax"].Value != 0 || (decimal)(double)recordSet.Fields["StateIncomeTaxTaxable"].Value != 0)
                    {
                        // Where is lazy, so Count and First each run the filter over States again;
                        // there is at most one match, since a new entry is added only when none
                        // exists.
                        IEnumerable<State> states = newEmployee.States.Where(r => r.FormName.Equals(taxFormName));
                        if (states.Count() != 0)
                        {
                            State state = states.First();
                            // Tax is subtracted and wages added, matching the signs used on the
                            // totals below, so a row tax of -30 raises StateTax by 30.
                            state.StateTax -= (decimal)(double)recordSet.Fields["StateIncomeTax"].Value;
                            state.TaxableWages += (decimal)(double)recordSet.Fields["StateIncomeTaxTaxable"].Value;
                        }
                        else
                        {
                            // The StateIDNumber of the first row for a form name is kept, and
                            // later rows for the same name do not change it.
                            State state = new State();
                            state.FormName = taxFormName;
                            state.IDNumber = (string)recordSet.Fields["StateIDNumber"].Value;
                            // Negated on creation so the first row follows the same sign rule as
                            // the -= used when adding to an existing entry.
                            state.StateTax = -(decimal)(double)recordSet.Fields["StateIncomeTax"].Value;
                            state.TaxableWages = (decimal)(double)recordSet.Fields["StateIncomeTaxTaxable"].Value;
                            newEmployee.States.Add(state);
                        }
                    }
                    else if ((double)recordSet.Fields["LocalIncomeTax"].Value != 0 || (double)recordSet.Fields["LocalIncomeTaxTaxable"].Value != 0)
                    {
                        // Local and secondary local rows share the Locals list keyed by
                        // TaxFormName, so both kinds under the same name add into one Local entry.
                        IEnumerable<Local> locals = newEmployee.Locals.Where(r => r.LocalityName.Equals(taxFormName));
                        if (locals.Count() != 0)
                        {
                            Local local = locals.First();
                            local.Tax -= (decimal)(double)recordSet.Fields["LocalIncomeTax"].Value;
                            local.TaxableWages += (decimal)(double)recordSet.Fields["LocalIncomeTaxTaxable"].Value;
                        }
                        else
                        {
                            Local local = new Local();
                            local.LocalityName = taxFormName;
                            local.Tax = -(decimal)(double)recordSet.Fields["LocalIncomeTax"].Value;
                            local.TaxableWages = (decimal)(double)recordSet.Fields["LocalIncomeTaxTaxable"].Value;
                            newEmployee.Locals.Add(local);
                        }
                    }
                    else if ((decimal)(double)recordSet.Fields["SecondaryLocTax"].Value != 0 || (decimal)(double)recordSet.Fields["SecondaryLocTaxTaxable"].Value != 0)
                    {
                        // Same grouping as the local branch above, using the SecondaryLocTax
                        // columns instead.
                        IEnumerable<Local> locals = newEmployee.Locals.Where(r => r.LocalityName.Equals(taxFormName));
                        if (locals.Count() != 0)
                        {
                            Local local = locals.First();
                            local.Tax -= (decimal)(double)recordSet.Fields["SecondaryLocTax"].Value;
                            local.TaxableWages += (decimal)(double)recordSet.Fields["SecondaryLocTaxTaxable"].Value;
                        }
                        else
                        {
                            Local local = new Local();
                            local.LocalityName = taxFormName;
                            local.Tax = -(decimal)(double)recordSet.Fields["SecondaryLocTax"].Value;
                            local.TaxableWages = (decimal)(double)recordSet.Fields["SecondaryLocTaxTaxable"].Value;
                            newEmployee.Locals.Add(local);
                        }
                    }
                }

                // Running totals over all rows; every property is only added to, so each starts
                // from whatever value the new Employee holds.
                newEmployee.Additions -= (decimal)(double)recordSet.Fields["Additions"].Value;
                newEmployee.Deductions -= (decimal)(double)recordSet.Fields["Deductions"].Value;
                newEmployee.CompanyContribution -= (decimal)(double)recordSet.Fields["CompanyContribution"].Value;
                newEmployee.Compensation -= (decimal)(double)recordSet.Fields["Compensation"].Value;
                newEmployee.NonTaxSickPay -= (decimal)(double)recordSet.Fields["NonTaxSickPay"].Value;
                newEmployee.Other -= (decimal)(double)recordSet.Fields["Other"].Value;
                // ReportedTips is one of the amounts added rather than subtracted, along with the
                // taxable bases, pay, hours, tips, qualified moving expense, adoption benefits and
                // advance EIC.
                newEmployee.ReportedTips += (decimal)(double)recordSet.Fields["ReportedTips"].Value;
                newEmployee.DependantCareFSA -= (decimal)(double)recordSet.Fields["DependantCareFSA"].Value;
                // DependantCareFSA receives both the employee column and CoPaidDepCare, so the
                // property holds their combined total.
                newEmployee.DependantCareFSA -= (decimal)(double)recordSet.Fields["CoPaidDepCare"].Value;
                newEmployee.SEC457Contribution -= (decimal)(double)recordSet.Fields["SEC457Contribution"].Value;
                newEmployee.NonQualPlanDist -= (decimal)(double)recordSet.Fields["NonQualPlanDist"].Value;
                newEmployee.FringeBenefits -= (decimal)(double)recordSet.Fields["FringeBenefits"].Value;
                newEmployee.OtherMovingExpenses -= (decimal)(double)recordSet.Fields["OtherMovingExpenses"].Value;
                newEmployee.d401k -= (decimal)(double)recordSet.Fields["d401k"].Value;
                newEmployee.Companyd401k -= (decimal)(double)recordSet.Fields["Companyd401k"].Value;
                newEmployee.Roth401k -= (decimal)(double)recordSet.Fields["Roth401k"].Value;
                newEmployee.CompanyRoth401k -= (decimal)(double)recordSet.Fields["CompanyRoth401k"].Value;
                newEmployee.d403b -= (decimal)(double)recordSet.Fields["d403b"].Value;
                newEmployee.Companyd403b -= (decimal)(double)recordSet.Fields["Companyd403b"].Value;
                newEmployee.Roth403b -= (decimal)(double)recordSet.Fields["Roth403b"].Value;
                newEmployee.CompanyRoth403b -= (decimal)(double)recordSet.Fields["CompanyRoth403b"].Value;
                newEmployee.d408k6SEP -= (decimal)(double)recordSet.Fields["d408k6SEP"].Value;
                newEmployee.Companyd408k6SEP -= (decimal)(double)recordSet.Fields["Companyd408k6SEP"].Value;
                newEmployee.d501c18d -= (decimal)(double)recordSet.Fields["d501c18d"].Value;
                newEmployee.Companyd501c18d -= (decimal)(double)recordSet.Fields["Companyd501c18d"].Value;
                newEmployee.CafeteriaPlan -= (decimal)(double)recordSet.Fields["CafeteriaPlan"].Value;
                newEmployee.HSA -= (decimal)(double)recordSet.Fields["HSA"].Value;
                newEmployee.FedIncomeTax -= (decimal)(double)recordSet.Fields["FedIncomeTax"].Value;
                newEmployee.StateIncomeTax -= (decimal)(double)recordSet.Fields["StateIncomeTax"].Value;
                newEmployee.LocalIncomeTax -= (decimal)(double)recordSet.Fields["LocalIncomeTax"].Value;
                newEmployee.SecondaryLocTax -= (decimal)(double)recordSet.Fields["SecondaryLocTax"].Value;
                newEmployee.OtherTax -= (decimal)(double)recordSet.Fields["OtherTax"].Value;
                newEmployee.CoPaidOtherTax -= (decimal)(double)recordSet.Fields["CoPaidOtherTax"].Value;
                newEmployee.FICA -= (decimal)(double)recordSet.Fields["FICA"].Value;
                newEmployee.CoPaidFICA -= (decimal)(double)recordSet.Fields["CoPaidFICA"].Value;
                newEmployee.Medicare -= (decimal)(double)recordSet.Fields["Medicare"].Value;
                newEmployee.MedicareAdditional -= (decimal)(double)recordSet.Fields["MedicareAdditional"].Value;
                newEmployee.CoPaidMedicare -= (decimal)(double)recordSet.Fields["CoPaidMedicare"].Value;
                newEmployee.SDI -= (decimal)(double)recordSet.Fields["SDI"].Value;
                // This raw sum is only temporary: after the loop it is used for the FUTA tax, then
                // replaced by the FUTA.Taxable result.
                newEmployee.FUTATaxable += (decimal)(double)recordSet.Fields["FUTATaxable"].Value;
                newEmployee.CoPaidSUI -= (decimal)(double)recordSet.Fields["CoPaidSUI"].Value;
                newEmployee.QualMovingExpense += (decimal)(double)recordSet.Fields["QualMovingExpense"].Value;
                newEmployee.CoPaidMedSavings -= (decimal)(double)recordSet.Fields["CoPaidMedSavings"].Value;
                newEmployee.SimpleIRA -= (decimal)(double)recordSet.Fields["SimpleIRA"].Value;
                newEmployee.SimpleIRACodeS -= (decimal)(double)recordSet.Fields["SimpleIRACodeS"].Value;
                newEmployee.AdoptionBenefits += (decimal)(double)recordSet.Fields["AdoptionBenefits"].Value;
                newEmployee.TaxableGrpTrmLife -= (decimal)(double)recordSet.Fields["TaxableGrpTrmLife"].Value;
                newEmployee.AllocatedTips += (decimal)(double)recordSet.Fields["AllocatedTips"].Value;
                newEmployee.MedCareFlexSpend -= (decimal)(double)recordSet.Fields["MedCareFlexSpend"].Value;
                newEmployee.PremiumOnlyPlan -= (decimal)(double)recordSet.Fields["PremiumOnlyPlan"].Value;
                newEmployee.SCorpPaidMedPremium -= (decimal)(double)recordSet.Fields["SCorpPaidMedPremium"].Value;
                newEmployee.TaxableAmount += (decimal)(double)recordSet.Fields["TaxableAmount"].Value;
                newEmployee.NetPay += (decimal)(double)recordSet.Fields["NetPay"].Value;
                newEmployee.GrossPay += (decimal)(double)recordSet.Fields["GrossPay"].Value;
                newEmployee.Regular += (decimal)(double)recordSet.Fields["Regular"].Value;
                newEmployee.RegularHours += (decimal)(double)recordSet.Fields["RegularHours"].Value;
                newEmployee.Overtime += (decimal)(double)recordSet.Fields["Overtime"].Value;
                newEmployee.OvertimeHours += (decimal)(double)recordSet.Fields["OvertimeHours"].Value;
                newEmployee.Sick += (decimal)(double)recordSet.Fields["Sick"].Value;
                newEmployee.SickHours += (decimal)(double)recordSet.Fields["SickHours"].Value;
                newEmployee.Vacation += (decimal)(double)recordSet.Fields["Vacation"].Value;
                newEmployee.VacationHours += (decimal)(double)recordSet.Fields["VacationHours"].Value;
                newEmployee.Bonus += (decimal)(double)recordSet.Fields["Bonus"].Value;
                newEmployee.Commission += (decimal)(double)recordSet.Fields["Commission"].Value;
                newEmployee.EmployeeTaxes -= (decimal)(double)recordSet.Fields["EmployeeTaxes"].Value;
                newEmployee.CompanyTaxes -= (decimal)(double)recordSet.Fields["CompanyTaxes"].Value;
                newEmployee.EmployeeFederalTax -= (decimal)(double)recordSet.Fields["EmployeeFederalTax"].Value;
                newEmployee.EmployeeStateTax -= (decimal)(double)recordSet.Fields["EmployeeStateTax"].Value;
                newEmployee.EmployeeOtherTax -= (decimal)(double)recordSet.Fields["EmployeeOtherTax"].Value;
                newEmployee.CompanyFederalTax -= (decimal)(double)recordSet.Fields["CompanyFederalTax"].Value;
                newEmployee.CompanyStateTax -= (decimal)(double)recordSet.Fields["CompanyStateTax"].Value;
                newEmployee.CompanyOtherTax -= (decimal)(double)recordSet.Fields["CompanyOtherTax"].Value;
                newEmployee.FedIncomeTaxTaxable += (decimal)(double)recordSet.Fields["FedIncomeTaxTaxable"].Value;
                newEmployee.Elective457b -= (decimal)(double)recordSet.Fields["Elective457b"].Value;
                newEmployee.CompanyElective457b -= (decimal)(double)recordSet.Fields["CompanyElective457b"].Value;
                newEmployee.Roth457b -= (decimal)(double)recordSet.Fields["Roth457b"].Value;
                newEmployee.CompanyRoth457b -= (decimal)(double)recordSet.Fields["CompanyRoth457b"].Value;
                newEmployee.StateIncomeTaxTaxable += (decimal)(double)recordSet.Fields["StateIncomeTaxTaxable"].Value;
                newEmployee.SecondaryLocTaxTaxable += (decimal)(double)recordSet.Fields["SecondaryLocTaxTaxable"].Value;
                newEmployee.OtherTaxTaxable += (decimal)(double)recordSet.Fields["OtherTaxTaxable"].Value;
                newEmployee.CoPaidOtherTaxTaxable += (decimal)(double)recordSet.Fields["CoPaidOtherTaxTaxable"].Value;
                newEmployee.FICATaxable += (decimal)(double)recordSet.Fields["FICATaxable"].Value;
                newEmployee.CoPaidFICATaxable += (decimal)(double)recordSet.Fields["CoPaidFICATaxable"].Value;
                newEmployee.MedicareTaxable += (decimal)(double)recordSet.Fields["MedicareTaxable"].Value;
                newEmployee.CoPaidMedicareTaxable += (decimal)(double)recordSet.Fields["CoPaidMedicareTaxable"].Value;
                newEmployee.SDITaxable += (decimal)(double)recordSet.Fields["SDITaxable"].Value;
                newEmployee.CoPaidSUITaxable += (decimal)(double)recordSet.Fields["CoPaidSUITaxable"].Value;
                newEmployee.LocalIncomeTaxTaxable += (decimal)(double)recordSet.Fields["LocalIncomeTaxTaxable"].Value;
                newEmployee.AdvanceEIC += (decimal)(double)recordSet.Fields["AdvanceEIC"].Value;
                newEmployee.UnionBenefit -= (decimal)(double)recordSet.Fields["UnionBenefit"].Value;

                // A stored value of -1 marks the row; the (short) unboxing cast needs the field to
                // arrive as a 16-bit integer.
                if ((short)recordSet.Fields["ThirdPartySickPay"].Value == -1)
                {
                    newEmployee.ThirdPartySickPayIndicator = true;
                    // Only FedIncomeTax from flagged rows is added here, using the same sign rule
                    // as FedIncomeTax, which also includes these rows.
                    newEmployee.IncomeTaxWithheldByPayerOfThirdPartySickPay -= (decimal)(double)recordSet.Fields["FedIncomeTax"].Value;
                }

                recordSet.MoveNext();
            }

            // The FUTA helpers get the employee before FUTATaxable is overwritten below, so they
            // see the summed ledger value and the last row's rate and limit.
            decimal taxable = SolveTia.Controllers.PayrollForm.FUTA.Taxable(newEmployee);
            // Uses the raw summed FUTATaxable, not the helper result: 7000 taxable at a
            // FUTATaxPercent of 0.6 gives 7000 * 0.006 = 42.
            decimal tax = newEmployee.FUTATaxable * (newEmployee.FUTATaxPercent / 100);
            decimal exempt = SolveTia.Controllers.PayrollForm.FUTA.Exempt(newEmployee);
            decimal taxOverLimit = SolveTia.Controllers.PayrollForm.FUTA.OverLimit(newEmployee);
            decimal subTotal = exempt + taxOverLimit;

            // These assignments must follow all four calculations, since replacing FUTATaxable
            // first would change the tax computed from it.
            newEmployee.FUTATaxable = taxable;
            newEmployee.FUTA = tax;
            newEmployee.FUTAExempt = exempt;
            newEmployee.FUTATaxOverLimit = taxOverLimit;
            newEmployee.FUTASubtotal = subTotal;

            // Runs after the FUTA fields are set, and its result replaces the FICATaxable summed
            // in the loop.
            decimal ficaTaxable = SolveTia.Controllers.PayrollForm.FICA.Taxable(newEmployee);

            newEmployee.FICATaxable = ficaTaxable;
            // Exactly one state group gives its form name and a blank multi-state box. Zero groups
            // or more than one leave the name blank and mark the box with "X".
            if (newEmployee.States.Count == 1)
            {
                newEmployee.FUTASingleState = newEmployee.States[0].FormName;
                newEmployee.FUTAMultiStateBox = "";
            }
            else
            {
                newEmployee.FUTASingleState = "";
                newEmployee.FUTAMultiStateBox = "X";
            }
            // Box 12 items are added in a fixed code order: C, D, DD, E, F, G, H, J, P, R, S, T,
            // W, AA, BB, EE. Only nonzero amounts are added, and that order decides which land in
            // the four lettered slots below.
            if (newEmployee.TaxableGrpTrmLife != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "C", Amount = newEmployee.TaxableGrpTrmLife });
            }
            // Code D takes the sum of d401k and SimpleIRA, so a single item covers both.
            if (newEmployee.d401k != 0 || newEmployee.SimpleIRA != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "D", Amount = newEmployee.d401k + newEmployee.SimpleIRA });
            }
            if (newEmployee.CafeteriaPlan != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "DD", Amount = newEmployee.CafeteriaPlan });
            }
            if (newEmployee.d403b != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "E", Amount = newEmployee.d403b });
            }
            if (newEmployee.d408k6SEP != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "F", Amount = newEmployee.d408k6SEP });
            }
            if (newEmployee.Elective457b != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "G", Amount = newEmployee.Elective457b });
            }
            if (newEmployee.d501c18d != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "H", Amount = newEmployee.d501c18d });
            }
            if (newEmployee.NonTaxSickPay != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "J", Amount = newEmployee.NonTaxSickPay });
            }
            if (newEmployee.QualMovingExpense != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "P", Amount = newEmployee.QualMovingExpense });
            }
            if (newEmployee.CoPaidMedSavings != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "R", Amount = newEmployee.CoPaidMedSavings });
            }
            if (newEmployee.SimpleIRACodeS != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "S", Amount = newEmployee.SimpleIRACodeS });
            }
            if (newEmployee.AdoptionBenefits != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "T", Amount = newEmployee.AdoptionBenefits });
            }
            if (newEmployee.HSA != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "W", Amount = newEmployee.HSA });
            }
            if (newEmployee.Roth401k != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "AA", Amount = newEmployee.Roth401k });
            }
            if (newEmployee.Roth403b != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "BB", Amount = newEmployee.Roth403b });
            }
            if (newEmployee.Roth457b != 0)
            {
                newEmployee.Box12Items.Add(new Box12Item { Code = "EE", Amount = newEmployee.Roth457b });
            }

            // The first four items fill slots a to d in order; any later items appear only in the
            // total. With D 5000 and W 1200, slot a is D/5000, slot b is W/1200, and slots c and d
            // keep their blank defaults.
            if (newEmployee.Box12Items.Count > 0)
            {
                newEmployee.W2Box12aCode = newEmployee.Box12Items[0].Code;
                newEmployee.W2Box12aValue = newEmployee.Box12Items[0].Amount;
            }

            if (newEmployee.Box12Items.Count > 1)
            {
                newEmployee.W2Box12bCode = newEmployee.Box12Items[1].Code;
                newEmployee.W2Box12bValue = newEmployee.Box12Items[1].Amount;
            }

            if (newEmployee.Box12Items.Count > 2)
            {
                newEmployee.W2Box12cCode = newEmployee.Box12Items[2].Code;
                newEmployee.W2Box12cValue = newEmployee.Box12Items[2].Amount;
            }

            if (newEmployee.Box12Items.Count > 3)
            {
                newEmployee.W2Box12dCode = newEmployee.Box12Items[3].Code;
                newEmployee.W2Box12dValue = newEmployee.Box12Items[3].Amount;
            }

            // Adds every item, including any beyond the fourth, so with items D 5000 and W 1200
            // the total is 6200.
            decimal box12total = 0;
            foreach (Box12Item item in newEmployee.Box12Items)
            {
                box12total += item.Amount;
            }

            newEmployee.W2Box12Total = box12total;

            // The flag is false only when all eight amounts listed are zero; any nonzero one, of
            // either sign, sets it to true.
            if ((newEmployee.d401k == 0) &&
                (newEmployee.d403b == 0) &&
                (newEmployee.d408k6SEP == 0) &&
                (newEmployee.d501c18d == 0) &&
                (newEmployee.SimpleIRA == 0) &&
                (newEmployee.SimpleIRACodeS == 0) &&
                (newEmployee.Roth401k == 0) &&
                (newEmployee.Roth403b == 0)
                )
                newEmployee.RetirementPlanIndicator = false;
            else
                newEmployee.RetirementPlanIndicator = true;

            // Closed only after every field read, since the values above are read from the open
            // recordset.
            recordSet.Close();

            return newEmployee;
        }
    }
}
