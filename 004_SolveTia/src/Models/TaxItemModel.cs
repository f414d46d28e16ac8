/*
 * Holds one tax entry as TaxCodeModel.Items stores it: four strings (Name, Description, Account,
 * Vendor), a decimal Rate, and the Labor, Material, Other and Agreement flags. IsEmpty tells a
 * blank entry from a used one.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class TaxItemModel : BaseModel
    {
        private string _Account;
        public string Account { get { return _Account; } set { _Account = value; NotifyPropertyChanged("Account"); } }
        private bool _Agreement;
        public bool Agreement { get { return _Agreement; } set { _Agreement = value; NotifyPropertyChanged("Agreement"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private bool _Labor;
        public bool Labor { get { return _Labor; } set { _Labor = value; NotifyPropertyChanged("Labor"); } }
        private bool _Material;
        public bool Material { get { return _Material; } set { _Material = value; NotifyPropertyChanged("Material"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private bool _Other;
        public bool Other { get { return _Other; } set { _Other = value; NotifyPropertyChanged("Other"); } }
        private decimal _Rate;
        public decimal Rate { get { return _Rate; } set { _Rate = value; NotifyPropertyChanged("Rate"); } }
        private string _Vendor;
        public string Vendor { get { return _Vendor; } set { _Vendor = value; NotifyPropertyChanged("Vendor"); } }

        /// <summary>
        /// A slot with no name, description, account or vendor and a zero rate holds no tax.
        /// </summary>
        public bool IsEmpty()
        {
            // The flags are not read, so an entry with Labor set but blank strings and a zero Rate
            // is still empty. Null and empty strings count alike, and 0.00m equals 0, so a Rate of
            // 0.00 is empty while 0.05 or -1 is not. A single space in Name is not empty.
            return string.IsNullOrEmpty(Name) && string.IsNullOrEmpty(Description) && string.IsNullOrEmpty(Account)
                && string.IsNullOrEmpty(Vendor) && Rate == 0;
        }
    }
}
