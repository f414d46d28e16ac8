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

        // METHOD AddPrivilege(string) → void

        // METHOD HasPrivilege(string) → bool

        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
