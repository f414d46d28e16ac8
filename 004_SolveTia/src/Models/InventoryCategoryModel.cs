/*
 * Holds a category name, a separate OriginalName and a list of subcategories that starts empty;
 * nothing here keeps Name and OriginalName in step.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class InventoryCategoryModel : BaseModel
    {
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private string _OriginalName;
        public string OriginalName { get { return _OriginalName; } set { _OriginalName = value; NotifyPropertyChanged("OriginalName"); } }
        /// <summary>
        /// The setter accepts null, after which SubCategories reads null.
        /// </summary>
        private List<InventorySubCategoryModel> _SubCategories = new List<InventorySubCategoryModel>();
        public List<InventorySubCategoryModel> SubCategories { get { return _SubCategories; } set { _SubCategories = value; NotifyPropertyChanged("SubCategories"); } }
    }
}
