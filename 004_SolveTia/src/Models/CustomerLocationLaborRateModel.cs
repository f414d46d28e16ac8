/*
 * Holds a named labor rate and helper rate with an ID and an active flag. Validate throws
 * ESCTruncationException when the ID is longer than 36 characters.
 */
using System;
using SolveTia.Exceptions;

namespace SolveTia.Models
{
    [Serializable]
    public class CustomerLocationLaborRateModel : BaseModel
    {
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        private decimal _HelperRate;
        public decimal HelperRate { get { return _HelperRate; } set { _HelperRate = value; NotifyPropertyChanged("HelperRate"); } }
        private string _ID;
        public string ID { get { return _ID; } set { _ID = value; NotifyPropertyChanged("ID"); } }
        private decimal _LaborRate;
        public decimal LaborRate { get { return _LaborRate; } set { _LaborRate = value; NotifyPropertyChanged("LaborRate"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }

        public void Validate()
        {
            // Null and empty IDs pass without a check. For example, 36 characters pass and 37
            // throw. Nothing is trimmed, so the caller gets the exception instead of a shortened
            // ID.
            if (!string.IsNullOrEmpty(ID) && ID.Length > 36) throw new ESCTruncationException("ID can only have up to 36 characters");
        }
    }
}
