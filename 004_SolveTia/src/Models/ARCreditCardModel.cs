/*
 * Carries card details for a payment as settable properties. Each setter stores its value and then
 * calls NotifyPropertyChanged under the property's own name. The string fields start as empty
 * strings rather than null, so a fresh instance can have lengths read or text joined without null
 * checks.
 */
using System;

namespace SolveTia.Models
{
    public class ARCreditCardModel : BaseModel
    {
        private string _ID = "";
        public string ID
        {
            set
            {
                _ID = value;
                NotifyPropertyChanged("ID");
            }
            get { return _ID; }
        }
        private string _Name = "";
        public string Name
        {
            set
            {
                _Name = value;
                NotifyPropertyChanged("Name");
            }
            get { return _Name; }
        }
        private string _Number = "";
        public string Number
        {
            set
            {
                _Number = value;
                NotifyPropertyChanged("Number");
            }
            get { return _Number; }
        }
        /// <summary>
        /// Unlike the string fields, the expiration is nullable and starts as null, which keeps an
        /// unset expiration distinct from any real date.
        /// </summary>
        private DateTime? _Expiration = null;
        public DateTime? Expiration
        {
            set
            {
                _Expiration = value;
                NotifyPropertyChanged("Expiration");
            }
            get { return _Expiration; }
        }
        private string _Authorization = "";
        public string Authorization
        {
            set
            {
                _Authorization = value;
                NotifyPropertyChanged("Authorization");
            }
            get { return _Authorization; }
        }
        private string _Type = "";
        public string Type
        {
            set
            {
                _Type = value;
                NotifyPropertyChanged("Type");
            }
            get { return _Type; }
        }
        /// <summary>
        /// Like the other strings, this is stored as given; nothing in this class checks its format
        /// or length.
        /// </summary>
        private string _ProviderTransID = "";
        public string ProviderTransID
        {
            set
            {
                _ProviderTransID = value;
                NotifyPropertyChanged("ProviderTransID");
            }
            get { return _ProviderTransID; }
        }
    }
}
