/*
 * Derives FUTA amounts from values already loaded on an Employee. Taxable subtracts OverLimit,
 * which reads emp.FUTAExempt, so that field must be filled before Taxable is called.
 */
using SolveTia.Models.PayrollForm;

namespace SolveTia.Controllers.PayrollForm
{
    public class FUTA
    {
        /// <summary>
        /// Uses the formula
        /// WageBase= FUTALimit / (FUTATaxPercent/100)
        /// </summary>
        /// <param name="emp">the employee being processed</param>
        /// <returns>True WageBase</returns>
        public static decimal WageBase(Employee emp)
        {
            // A zero in either value returns 0 instead of dividing by zero.
            if (emp.FUTALimit != 0 && emp.FUTATaxPercent != 0)
            {
                return emp.FUTALimit / (emp.FUTATaxPercent / 100);
            }
            else
            {
                return 0;
            }
        }

        public static decimal Exempt(Employee emp)
        {
            return emp.GrossPay - emp.FUTATaxable;
        }

        public static decimal OverLimit(Employee emp)
        {
            // Example: gross 10000 with exempt 1000 gives 2000 over; results below zero are
            // clamped to 0.
            decimal OverLimit = emp.GrossPay - emp.FUTAExempt - 7000;
            if (OverLimit > 0)
                return OverLimit;
            else
                return 0;
        }

        public static decimal Taxable(Employee emp)
        {
            return emp.FUTATaxable - OverLimit(emp);
        }
    }
}
