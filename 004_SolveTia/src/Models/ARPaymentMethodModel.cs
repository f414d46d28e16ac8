/*
 * Describes one named payment method: its account, description, whether it is active, and which
 * TypeEnum category it falls under. Each setter raises a change notification under its property's
 * name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ARPaymentMethodModel : BaseModel
    {
        /// <summary>
        /// Implicit values by position make Cash 0 and TradeDiscount 4, so a new method reports
        /// Cash. ARPaymentModel.EntryType uses this same enum.
        /// </summary>
        public enum TypeEnum
        {
            Cash,
            ChargeCard,
            Check,
            Credit,
            TradeDiscount
        }

        private string _Account;
        public string Account { get { return _Account; } set { _Account = value; NotifyPropertyChanged("Account"); } }
        private bool _Active;
        public bool Active { get { return _Active; } set { _Active = value; NotifyPropertyChanged("Active"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        /// <summary>
        /// OriginalName is a separate field that nothing here copies from Name; whoever loads the
        /// record must set both.
        /// </summary>
        private string _OriginalName;
        public string OriginalName { get { return _OriginalName; } set { _OriginalName = value; NotifyPropertyChanged("OriginalName"); } }
        private ARPaymentMethodModel.TypeEnum _PayType;
        public ARPaymentMethodModel.TypeEnum PayType { get { return _PayType; } set { _PayType = value; NotifyPropertyChanged("PayType"); } }
    }
}
