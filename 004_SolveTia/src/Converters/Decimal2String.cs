/*
 * WPF value converters that show decimal and integer values as text and parse edited text back
 * into numbers. Input that cannot be read becomes an empty string on display and 0 when parsed
 * back.
 */
using System;
using System.Windows.Data;
namespace SolveTia.Converters
{
    public class Decimal2String : IValueConverter
    {
        #region IValueConverter Members

        /// <summary>
        /// The value must be a boxed decimal and the converter parameter, if given, a .NET format
        /// string such as "N2". Any other type makes the cast throw, and the catch shows an empty
        /// string.
        /// </summary>
        public object Convert(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            try
            {
                decimal text = (decimal)value;
                string format = (string)parameter;
                if (string.IsNullOrEmpty(format)) return text.ToString();
                return text.ToString(format);
            }
            catch
            {
                return "";
            }
        }

        /// <summary>
        /// Parsing uses the thread's current culture rather than the culture argument. Empty, null
        /// or non-numeric text gives 0.
        /// </summary>
        public object ConvertBack(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            string text = (string)value;
            try
            {
                decimal d = decimal.Parse(text);
                return d;
            }
            catch
            {
                return 0;
            }
        }

        #endregion
    }

    /// <summary>
    /// Behaves like Decimal2String except that a zero value shows as blank instead of "0".
    /// </summary>
    public class Decimal2String0Empty : IValueConverter
    {
        #region IValueConverter Members

        public object Convert(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            try
            {
                decimal text = (decimal)value;
                string format = (string)parameter;
                // Zero is tested before formatting, so a zero value stays blank whatever format
                // string the parameter gives.
                if (text == 0)
                {
                    return "";
                }
                if (string.IsNullOrEmpty(format)) return text.ToString();
                return text.ToString(format);
            }
            catch
            {
                return "";
            }
        }

        public object ConvertBack(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            string text = (string)value;
            try
            {
                decimal d = decimal.Parse(text);
                return d;
            }
            catch
            {
                return 0;
            }
        }

        #endregion
    }

    /// <summary>
    /// Shows a boxed int with default formatting and ignores the converter parameter. Text that
    /// does not parse becomes 0.
    /// </summary>
    public class Integer2String : IValueConverter
    {
        #region IValueConverter Members

        public object Convert(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            try
            {
                int text = (int)value;
                return text.ToString();
            }
            catch
            {
                return "";
            }
        }

        public object ConvertBack(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            string text = (string)value;
            try
            {
                int d = int.Parse(text);
                return d;
            }
            catch
            {
                return 0;
            }
        }
        #endregion
    }
}
