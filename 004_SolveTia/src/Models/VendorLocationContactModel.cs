/*
 * Holds one contact of a vendor location as four strings, and IsEmpty reports whether none of them
 * is filled. Each setter stores its value and then calls NotifyPropertyChanged with the property
 * name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class VendorLocationContactModel : BaseModel
    {
        private string _Email;
        public string Email { get { return _Email; } set { _Email = value; NotifyPropertyChanged("Email"); } }
        private string _Extension;
        public string Extension { get { return _Extension; } set { _Extension = value; NotifyPropertyChanged("Extension"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private string _Number;
        public string Number { get { return _Number; } set { _Number = value; NotifyPropertyChanged("Number"); } }

        /// <summary>
        /// A contact slot with no name, number, extension or e-mail is unused.
        /// </summary>
        public bool IsEmpty()
        {
            // Whitespace counts as content. A Name of " " with the other three null gives false,
            // while all four null or "" gives true.
            return string.IsNullOrEmpty(Name) && string.IsNullOrEmpty(Number) && string.IsNullOrEmpty(Extension) && string.IsNullOrEmpty(Email);
        }
    }
}
