/*
 * Pairs a name with one value held in four separately typed forms: string, bool, decimal and int.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class NameValueModel : BaseModel
    {
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        /// <summary>
        /// Setting Value does not update ValueBool, ValueDecimal or ValueInt, nor the reverse. Each
        /// form is stored and notified on its own, so a caller must set whichever forms it later
        /// reads.
        /// </summary>
        private string _Value;
        public string Value { get { return _Value; } set { _Value = value; NotifyPropertyChanged("Value"); } }
        private bool _ValueBool;
        public bool ValueBool { get { return _ValueBool; } set { _ValueBool = value; NotifyPropertyChanged("ValueBool"); } }
        private decimal _ValueDecimal;
        public decimal ValueDecimal { get { return _ValueDecimal; } set { _ValueDecimal = value; NotifyPropertyChanged("ValueDecimal"); } }
        private int _ValueInt;
        public int ValueInt { get { return _ValueInt; } set { _ValueInt = value; NotifyPropertyChanged("ValueInt"); } }
    }
}
