/*
 * A serializable name/value string pair whose setters each call NotifyPropertyChanged with the
 * property's name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class PayrollTaxFormulaListModel : BaseModel
    {
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private string _Value;
        public string Value { get { return _Value; } set { _Value = value; NotifyPropertyChanged("Value"); } }
    }
}
