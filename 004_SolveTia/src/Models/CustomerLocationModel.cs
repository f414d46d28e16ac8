/*
 * Describes a customer location by its name, the ID of its labor rate, and its list of contacts.
 * The list starts empty, so Contacts is non-null until a null is assigned.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class CustomerLocationModel : BaseModel
    {
        private List<CustomerLocationContactModel> _Contacts = new List<CustomerLocationContactModel>();
        public List<CustomerLocationContactModel> Contacts { get { return _Contacts; } set { _Contacts = value; NotifyPropertyChanged("Contacts"); } }
        private string _LaborRateID;
        /// <summary>
        /// Only the ID string is kept; no CustomerLocationLaborRateModel is held here, and setting
        /// this does not check that such a rate exists.
        /// </summary>
        public string LaborRateID { get { return _LaborRateID; } set { _LaborRateID = value; NotifyPropertyChanged("LaborRateID"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
    }
}
