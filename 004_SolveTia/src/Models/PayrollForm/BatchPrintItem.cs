/*
 * Pairs a form object of any type with the employer and employee it is printed for, as one item of
 * a batch.
 */
using System;

namespace SolveTia.Models.PayrollForm
{
    public class BatchPrintItem
    {
        
        public Object Form { get; set; }
        public Employer EmployerObject { get; set; }
        public Employee EmployeeObject { get; set; }

        public BatchPrintItem()
        {
        
        }
    }
}
