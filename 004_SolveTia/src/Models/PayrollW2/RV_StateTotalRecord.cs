/*
 * Models the state total record tagged "RV"; it holds only a supplemental data string, which is
 * null until set.
 */
namespace SolveTia.Models.PayrollW2
{
    public class RV_StateTotalRecord
    {
        public RV_StateTotalRecord()
        {
            RecordIdentifier = "RV";
        }

        public string RecordIdentifier { get; set; }
        public string SupplemantalData { get; set; }    // alpha
    }
}
