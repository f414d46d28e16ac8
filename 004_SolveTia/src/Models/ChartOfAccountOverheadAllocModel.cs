/*
 * Pairs a department ID with a whole-number Percentage for one overhead allocation entry; nothing
 * here checks the range of the percentage.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ChartOfAccountOverheadAllocModel : BaseModel
    {
        private string _DepartmentID;
        public string DepartmentID { get { return _DepartmentID; } set { _DepartmentID = value; NotifyPropertyChanged("DepartmentID"); } }
        private int _Percentage;
        public int Percentage { get { return _Percentage; } set { _Percentage = value; NotifyPropertyChanged("Percentage"); } }
    }
}
