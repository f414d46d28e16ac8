/*
 * WPF converters that map inventory item types and part types to display labels. They work one way
 * only, and ConvertBack ignores its input.
 */
using System;
using System.Windows.Data;
using static SolveTia.Models.InventoryItemModel;

namespace SolveTia.Converters
{
    public class ItemType2String : IValueConverter
    {
        #region IValueConverter Members

        /// <summary>
        /// A value that is not an ItemTypeEnum makes the cast fail and shows blank, as do enum
        /// members without a label here.
        /// </summary>
        public object Convert(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            try
            {
                ItemTypeEnum type = (ItemTypeEnum)value;
                switch (type)
                {
                    case ItemTypeEnum.Billing:
                        return "Billing Code";
                    case ItemTypeEnum.History:
                        return "History Code";
                    case ItemTypeEnum.Inventory:
                        return "Inventory Item";
                    default:
                        return "";
                }
            }
            catch
            {
                return "";
            }
        }

        /// <summary>
        /// This ignores the edited value and always returns true.
        /// </summary>
        public object ConvertBack(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            return true;
        }

        #endregion
    }

    public class PartType2String : IValueConverter
    {
        #region IValueConverter Members

        /// <summary>
        /// Maps each part type to its label. Serial is shown as "Serialized", and any other value
        /// or type gives an empty string.
        /// </summary>
        public object Convert(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            try
            {
                PartTypeEnum type = (PartTypeEnum)value;
                switch (type)
                {
                    case PartTypeEnum.Assembly:
                        return "Assembly";
                    case PartTypeEnum.Serial:
                        return "Serialized";
                    case PartTypeEnum.Stock:
                        return "Stock Item";
                    default:
                        return "";
                }
            }
            catch
            {
                return "";
            }
        }

        public object ConvertBack(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            return true;
        }


        #endregion
    }

}
