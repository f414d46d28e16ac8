/*
 * Holds a subcategory's name, its markup code, a price book code and the base that markup uses, as
 * a serializable model whose setters notify with each property's name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class InventorySubCategoryModel : BaseModel
    {
        /// <summary>
        /// The values are implicit: AvgCost is 0 and BasePrice is 1, so a new instance's
        /// MarkupMethod is AvgCost.
        /// </summary>
        public enum MarkupMethodEnum
        {
            AvgCost,
            BasePrice
        }

        private string _MarkupCode;
        public string MarkupCode { get { return _MarkupCode; } set { _MarkupCode = value; NotifyPropertyChanged("MarkupCode"); } }
        private InventorySubCategoryModel.MarkupMethodEnum _MarkupMethod;
        public InventorySubCategoryModel.MarkupMethodEnum MarkupMethod { get { return _MarkupMethod; } set { _MarkupMethod = value; NotifyPropertyChanged("MarkupMethod"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private string _OriginalName;
        public string OriginalName { get { return _OriginalName; } set { _OriginalName = value; NotifyPropertyChanged("OriginalName"); } }
        /// <summary>
        /// Stored as a plain string. Nothing here checks it against any InventoryPriceBookModel's
        /// Name.
        /// </summary>
        private string _PriceBookCode;
        public string PriceBookCode { get { return _PriceBookCode; } set { _PriceBookCode = value; NotifyPropertyChanged("PriceBookCode"); } }
    }
}
