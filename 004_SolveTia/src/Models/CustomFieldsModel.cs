/*
 * Groups a list of CustomFieldModel items with a TableEnum value that marks them as Equipment or
 * Location fields. Each setter stores the value and then calls NotifyPropertyChanged with the
 * property's name.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class CustomFieldsModel : BaseModel
    {
        public enum TableEnum
        {
            Equipment,
            Location
        }

        /// <summary>
        /// Starts as an empty list, so Items is non-null on a new instance until a null is
        /// assigned.
        /// </summary>
        private List<CustomFieldModel> _Items = new List<CustomFieldModel>();
        public List<CustomFieldModel> Items { get { return _Items; } set { _Items = value; NotifyPropertyChanged("Items"); } }
        /// <summary>
        /// A new instance holds Equipment, the first member with value 0, until Table is set.
        /// </summary>
        private CustomFieldsModel.TableEnum _Table;
        public CustomFieldsModel.TableEnum Table { get { return _Table; } set { _Table = value; NotifyPropertyChanged("Table"); } }
    }
}
