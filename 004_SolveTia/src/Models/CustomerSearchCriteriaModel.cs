/*
 * Carries one search option, whether inactive customers are included; it is false on a new
 * instance.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class CustomerSearchCriteriaModel : BaseModel
    {
        private bool _IncludeInactive;
        public bool IncludeInactive { get { return _IncludeInactive; } set { _IncludeInactive = value; NotifyPropertyChanged("IncludeInactive"); } }
    }
}
