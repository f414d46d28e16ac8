/*
 * Holds a price book's name, description and type as a serializable model. Its setters notify with
 * each property's name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class InventoryPriceBookModel : BaseModel
    {
        /// <summary>
        /// The values are implicit: All is 0, Custom is 1 and None is 2. A new instance's
        /// PriceBookType is therefore All, and reordering the members changes which number each
        /// name maps to.
        /// </summary>
        public enum PriceBookTypeEnum
        {
            All,
            Custom,
            None
        }

        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private string _OriginalName;
        public string OriginalName { get { return _OriginalName; } set { _OriginalName = value; NotifyPropertyChanged("OriginalName"); } }
        private InventoryPriceBookModel.PriceBookTypeEnum _PriceBookType;
        public InventoryPriceBookModel.PriceBookTypeEnum PriceBookType { get { return _PriceBookType; } set { _PriceBookType = value; NotifyPropertyChanged("PriceBookType"); } }
    }
}
