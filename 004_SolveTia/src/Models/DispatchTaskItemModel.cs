/*
 * Holds one line of a dispatch task (item code, description, quantity, price and amount), and each
 * setter stores the value and then calls NotifyPropertyChanged with that property's name.
 */
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;

namespace SolveTia.Models
{
    public class DispatchTaskItemModel : BaseModel
    {
        /// <summary>
        /// Item starts as an empty string, while Description starts as null.
        /// </summary>
        string _Item = "";
        string _Description;
        decimal _Quantity;
        decimal _Price;
        decimal _Amount;

        /// <summary>
        /// The 36-character limit is a data annotation that validators read; the setter itself
        /// stores longer strings unchanged.
        /// </summary>
        [StringLength(36)]
        public string Item
        {
            get { return _Item; }
            set { _Item = value; NotifyPropertyChanged("Item"); }
        }

        public string Description
        {
            get { return _Description; }
            set { _Description = value; NotifyPropertyChanged("Description"); }
        }

        public decimal Quantity
        {
            get { return _Quantity; }
            set { _Quantity = value; NotifyPropertyChanged("Quantity"); }
        }

        public decimal Price
        {
            get { return _Price; }
            set { _Price = value; NotifyPropertyChanged("Price"); }
        }

        /// <summary>
        /// Amount is stored as given and is never computed from Quantity and Price here.
        /// </summary>
        public decimal Amount
        {
            get { return _Amount; }
            set { _Amount = value; NotifyPropertyChanged("Amount"); }
        }
    }
}
