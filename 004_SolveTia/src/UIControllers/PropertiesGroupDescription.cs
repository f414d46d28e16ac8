/*
 * Groups items in a WPF collection view under a composite text key built from chosen public
 * properties of each item. GroupNameFromItem reads the item type's public instance properties from
 * the first non-null item it sees, then writes the formatted value of each named property into one
 * string, with a space after each. An optional converter reshapes the key. NamesMatch compares
 * keys under the configured StringComparison. The setters raise change notifications through the
 * base GroupDescription.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Text;
using System.Web;

using System.Windows.Data;

using System.Reflection;
using SolveTia;

namespace SolveTia.UIControllers
{
    public class PropertiesGroupDescription : System.ComponentModel.GroupDescription
    {
        private List<string> _propertyNames;
        private IValueConverter _converter;

        private Type targetType = null;
        /// <summary>
        /// Filled from the first grouped item's type and kept, so every later item is read with
        /// these same PropertyInfo objects.
        /// </summary>
        private PropertyInfo[] myPropInfo = null;



        private StringComparison _stringComparison = StringComparison.Ordinal;

        public PropertiesGroupDescription()
        {
        }


        public PropertiesGroupDescription(List<string> propertyNames)
        {
            UpdatePropertyNames(propertyNames);
        }


        public PropertiesGroupDescription(List<string> propertyNames, IValueConverter converter)
        {
            UpdatePropertyNames(propertyNames);
            _converter = converter;
        }


        public PropertiesGroupDescription(List<string> propertyNames, IValueConverter converter, StringComparison stringComparison)
        {
            UpdatePropertyNames(propertyNames);
            _converter = converter;
            _stringComparison = stringComparison;
        }


        [DefaultValue(null)]
        public List<string> PropertyNames
        {
            get { return _propertyNames; }
            set
            {
                UpdatePropertyNames(value);
                OnPropertyChanged("PropertyNames");
            }
        }


        [DefaultValue(null)]
        public IValueConverter Converter
        {
            get { return _converter; }
            set
            {
                _converter = value;
                OnPropertyChanged("Converter");
            }
        }

        /// <summary>
        /// Gets or sets a comparison type used to compare strings.
        /// </summary>
        [DefaultValue(StringComparison.Ordinal)]
        public StringComparison StringComparison
        {
            get { return _stringComparison; }
            set
            {
                _stringComparison = value;
                OnPropertyChanged("StringComparison");
            }
        }
        public override object GroupNameFromItem(object item, int level, CultureInfo culture)
        {


            object returnObj = null;

            // A null or empty name list puts every item, including null, into one group with this
            // fixed name, which still passes through the converter.
            if (PropertyNames == null || PropertyNames.Count == 0)
            {
                returnObj = "Grand Total";
            }
            else if (item != null)
            {
                object obj = (object)item;


                if (myPropInfo == null)
                {
                    targetType = item.GetType();

                    myPropInfo = targetType.GetProperties(BindingFlags.Public | BindingFlags.Instance);

                }

                StringBuilder returnString = new StringBuilder();


                // The key follows the order of PropertyNames. Equals here is ordinal and
                // case-sensitive. A name matching no property adds nothing, and a repeated name
                // adds its value twice.
                foreach (string propertyName in PropertyNames)
                {

                    for (int nCtr = 0; nCtr < myPropInfo.Length; nCtr++)
                    {
                        if (myPropInfo[nCtr].Name.Equals(propertyName))
                        {


                            Type thetype = myPropInfo[nCtr].PropertyType;

                            object theValue = myPropInfo[nCtr].GetValue(obj, null);


                            if (theValue != null)
                            {



                                // Only these four type names produce text. A property of any other
                                // type, or one whose value is null, still gets the trailing space
                                // at the end of the loop. Example: an Int32 of 42 and a String of
                                // "Oslo" give "42 Oslo ".
                                switch (thetype.Name)
                                {

                                    case "Int32":
                                        int oInt = (int)theValue;
                                        returnString.Append(oInt.ToString());
                                        break;
                                    case "String":

                                        returnString.Append(theValue);
                                        break;

                                    case "Decimal":
                                        decimal oDec = (decimal)theValue;
                                        // "n2" uses the current thread culture, not the culture
                                        // argument. For example, 1234.5 becomes "1,234.50" under
                                        // an English culture.
                                        returnString.Append(oDec.ToString("n2"));
                                        break;
                                    case "DateTime":
                                    // A non-null Nullable<DateTime> is boxed as its DateTime
                                    // value, so the cast below reads it.
                                    case "Nullable`1":
                                        DateTime oDt = (DateTime)theValue;
                                        returnString.Append(oDt.ToString("yyyy-MM-dd"));
                                        break;

                                }


                            }
                            returnString.Append(" ");

                        }

                    }
                }

                returnObj = returnString.ToString();

            }
            else
            {
                // A null item gets a null key. The converter below still receives it.
                returnObj = null;
            }

            if (Converter != null)
            {
                // The converter gets the grouping level as its parameter, and its result replaces
                // the key.
                returnObj = Converter.Convert(returnObj, typeof(object), level, culture);
            }

            return returnObj;
        }


        /// <summary>
        /// When both values are strings, the configured comparison applies. Otherwise Object.Equals
        /// decides, and it also treats two nulls as a match.
        /// </summary>
        public override bool NamesMatch(object groupName, object itemName)
        {
            var name = groupName as string;
            var itemStrName = itemName as string;

            if (name != null && itemStrName != null)
            {
                return string.Equals(name, itemStrName, StringComparison);
            }
            else
                return Object.Equals(groupName, itemName);
        }



        /// <summary>
        /// Stores the caller's list reference without copying it, so later edits to that list
        /// change the keys without any notification.
        /// </summary>
        private void UpdatePropertyNames(List<string> propertyNames)
        {
            _propertyNames = propertyNames;
        }


        /// <summary>
        /// Forwards to the protected notifier inherited from GroupDescription.
        /// </summary>
        private void OnPropertyChanged(string propertyName)
        {
            OnPropertyChanged(new PropertyChangedEventArgs(propertyName));
        }
    }
}
