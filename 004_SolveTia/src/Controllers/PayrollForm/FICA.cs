using SolveTia.Models.PayrollForm;

namespace SolveTia.Controllers.PayrollForm
{
    public class FICA
    {
        /// <summary>
        /// FICA is all about limiting the taxable
        /// </summary>
        /// <param name="emp">loaded employee</param>
        /// <returns>True Taxable</returns>
        public static decimal Taxable(Employee emp)
        {
            // Caps taxable wages at the limit, e.g. taxable 130000 with limit 118500 returns
            // 118500; equal values return unchanged.
            if (emp.FICATaxable > emp.FICALimit)
                return emp.FICALimit;
            else
                return emp.FICATaxable;
        }
    }
}
