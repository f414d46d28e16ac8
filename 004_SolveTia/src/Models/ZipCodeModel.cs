/*
 * Holds a city, state and zip code, plus OriginalCity and OriginalZipCode, which are kept apart
 * from the current values. Validate checks the lengths of the current values.
 */
using System;
using SolveTia.Exceptions;

namespace SolveTia.Models
{
    [Serializable]
    public class ZipCodeModel : BaseModel
    {
        private string _City;
        public string City { get { return _City; } set { _City = value; NotifyPropertyChanged("City"); } }
        private string _OriginalCity;
        public string OriginalCity { get { return _OriginalCity; } set { _OriginalCity = value; NotifyPropertyChanged("OriginalCity"); } }
        private string _OriginalZipCode;
        public string OriginalZipCode { get { return _OriginalZipCode; } set { _OriginalZipCode = value; NotifyPropertyChanged("OriginalZipCode"); } }
        private string _State;
        public string State { get { return _State; } set { _State = value; NotifyPropertyChanged("State"); } }
        private string _ZipCode;
        public string ZipCode { get { return _ZipCode; } set { _ZipCode = value; NotifyPropertyChanged("ZipCode"); } }

        public void Validate()
        {
            // Checks run in the order City, State, ZipCode and stop at the first
            // ESCTruncationException. Null or empty values pass, and a value exactly at the limit
            // is allowed, so "12345" passes while "123456" throws. OriginalCity and
            // OriginalZipCode are never checked.
            if (!string.IsNullOrEmpty(City) && City.Length > 25) throw new ESCTruncationException("City can only have up to 25 characters");
            if (!string.IsNullOrEmpty(State) && State.Length > 3) throw new ESCTruncationException("State can only have up to 3 characters");
            if (!string.IsNullOrEmpty(ZipCode) && ZipCode.Length > 5) throw new ESCTruncationException("ZipCode can only have up to 5 characters");
        }
    }
}
