/*
 * Holds a department's identifiers, description, division, credit account and active flag.
 * OriginalDept is a separate field from Dept, and setting Dept leaves OriginalDept unchanged.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class DepartmentModel : BaseModel
    {
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        private string _CreditAccount;
        public string CreditAccount { get { return _CreditAccount; } set { _CreditAccount = value; NotifyPropertyChanged("CreditAccount"); } }
        private string _Dept;
        public string Dept { get { return _Dept; } set { _Dept = value; NotifyPropertyChanged("Dept"); } }
        /// <summary>
        /// DeptID and Dept are separate strings, and neither setter touches the other.
        /// </summary>
        private string _DeptID;
        public string DeptID { get { return _DeptID; } set { _DeptID = value; NotifyPropertyChanged("DeptID"); } }
        private string _Desc;
        public string Desc { get { return _Desc; } set { _Desc = value; NotifyPropertyChanged("Desc"); } }
        private string _Division;
        public string Division { get { return _Division; } set { _Division = value; NotifyPropertyChanged("Division"); } }
        private string _OriginalDept;
        public string OriginalDept { get { return _OriginalDept; } set { _OriginalDept = value; NotifyPropertyChanged("OriginalDept"); } }

        /// <summary>
        /// Returns without checking any field, so it never throws, unlike the ID check in
        /// CustomerLocationLaborRateModel.Validate.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
