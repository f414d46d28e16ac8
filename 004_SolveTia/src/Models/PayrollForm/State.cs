/*
 * Holds a state form name, ID number, state tax and taxable wages.
 */
using System;

namespace SolveTia.Models.PayrollForm
{
    public class State
    {
        public string FormName { get; set; }
        public string IDNumber { get; set; }
        public decimal StateTax { get; set; }
        public decimal TaxableWages { get; set; }
    }
}
