/*
 * Holds one locality's name with its tax and taxable wage amounts.
 */
using System;

namespace SolveTia.Models.PayrollForm
{
    public class Local
    {
        public string LocalityName { get; set; }
        public decimal Tax { get; set; }
        public decimal TaxableWages { get; set; }
    }
}
