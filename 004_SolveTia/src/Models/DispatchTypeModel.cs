/*
 * Holds a dispatch type's name, an OriginalName field separate from it, and Active and Billable
 * flags, both false on a new instance.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class DispatchTypeModel : BaseModel
    {
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        private bool _Billable;
        public bool Billable { get { return _Billable; } set { _Billable = value; NotifyPropertyChanged("Billable"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private string _OriginalName;
        public string OriginalName { get { return _OriginalName; } set { _OriginalName = value; NotifyPropertyChanged("OriginalName"); } }
    }
}
