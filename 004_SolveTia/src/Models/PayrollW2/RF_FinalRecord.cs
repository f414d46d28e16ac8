/*
 * Carries a record identifier and an RW record count that callers set.
 */
using System;

namespace SolveTia.Models.PayrollW2
{
    public class RF_FinalRecord
    {
        public int NumberOfRWRecords { get; set; }
        public string RecordIdentifier { get; set; }
    }
}
