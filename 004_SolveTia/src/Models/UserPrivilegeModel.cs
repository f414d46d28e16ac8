/*
 * Links one User to one Privilege. UserModel keeps these in Privileges, where HasPrivilege matches
 * Privilege ignoring case and skips rows whose OperationState is Delete.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class UserPrivilegeModel : BaseModel
    {
        /// <summary>
        /// AddPrivilege fills only User, Privilege and OperationState, so a new row has null
        /// OriginalPrivilege and OriginalUser.
        /// </summary>
        private string _OriginalPrivilege;
        public string OriginalPrivilege { get { return _OriginalPrivilege; } set { _OriginalPrivilege = value; NotifyPropertyChanged("OriginalPrivilege"); } }
        private string _OriginalUser;
        public string OriginalUser { get { return _OriginalUser; } set { _OriginalUser = value; NotifyPropertyChanged("OriginalUser"); } }
        private string _Privilege;
        public string Privilege { get { return _Privilege; } set { _Privilege = value; NotifyPropertyChanged("Privilege"); } }
        private string _User;
        public string User { get { return _User; } set { _User = value; NotifyPropertyChanged("User"); } }

        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
