using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class UserModel : BaseModel
    {
        private string _DeviceID;
        public string DeviceID { get { return _DeviceID; } set { _DeviceID = value; NotifyPropertyChanged("DeviceID"); } }
        private string _OriginalUser;
        public string OriginalUser { get { return _OriginalUser; } set { _OriginalUser = value; NotifyPropertyChanged("OriginalUser"); } }
        private string _Password;
        public string Password { get { return _Password; } set { _Password = value; NotifyPropertyChanged("Password"); } }
        private List<UserPrivilegeModel> _Privileges = new List<UserPrivilegeModel>();
        public List<UserPrivilegeModel> Privileges { get { return _Privileges; } set { _Privileges = value; NotifyPropertyChanged("Privileges"); } }
        private string _TechID;
        public string TechID { get { return _TechID; } set { _TechID = value; NotifyPropertyChanged("TechID"); } }
        private string _UNCName;
        public string UNCName { get { return _UNCName; } set { _UNCName = value; NotifyPropertyChanged("UNCName"); } }
        private string _User;
        public string User { get { return _User; } set { _User = value; NotifyPropertyChanged("User"); } }

        /// <summary>
        /// Adds the privilege as a new row for the next Modify; one the user already holds is left.
        /// </summary>
        public void AddPrivilege(string privilege)
        {
            if (HasPrivilege(privilege)) return;
            Privileges.Add(new UserPrivilegeModel { User = User, Privilege = privilege, OperationState = OperationStateEnum.Add });
        }

        /// <summary>
        /// True when the user holds the privilege and it isn't marked for deletion.
        /// </summary>
        public bool HasPrivilege(string privilege)
        {
            foreach (UserPrivilegeModel item in Privileges)
                if (string.Equals(item.Privilege, privilege, StringComparison.OrdinalIgnoreCase) && item.OperationState != OperationStateEnum.Delete)
                    return true;
            return false;
        }

        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
