/*
 * Recognizes and normalizes phone numbers with two regular expressions. The ten-digit form is
 * tried before the shorter one, and matches are rewritten as groups joined by hyphens.
 */
using System;
using System.Text.RegularExpressions;
using System.Xml.Serialization;

namespace SolveTia.Controllers
{
	public class PhoneFormat
	{
		#region Methods

		//*************************************************************************************************
		//  Methods
		//*************************************************************************************************
		public static bool IsPhoneNumber(string value)
		{
			bool bPhone = false;
			string szPhone = value;
			if (!String.IsNullOrEmpty(szPhone))
			{
				// Replace returns null when there is no match, which is how the fallback to the
				// short pattern is chosen. Null or empty input counts as not a phone number.
				string szHolder = Replace(szPhone, PhonePatternLong, PhoneReplacementLong);
				if (szHolder == null)
				{
					szHolder = Replace(szPhone, PhonePatternShort, PhoneReplacementShort);
					if (szHolder != null)
						bPhone = true;

				}
				else
					bPhone = true;
			}

			return bPhone;
		}



		public static string FormatPhone(string value)
		{
			try
			{
				string szPhone = value;
				// Example: "(555) 123.4567" matches the long pattern and becomes "555-123-4567".
				// Text matching neither pattern is returned as given, and a null value ends in the
				// catch, which returns it unchanged.
				string szHolder = Replace(szPhone, PhonePatternLong, PhoneReplacementLong);
				if (szHolder == null)
				{
					szHolder = Replace(szPhone, PhonePatternShort, PhoneReplacementShort);
					if (szHolder == null)
						szHolder = value;
				}

				return szHolder;
			}
			catch
			{
				return value;
			}
		}
		/// <summary>
		/// Builds a Regex on each call and returns the rewritten text on a match, otherwise null.
		/// </summary>
		private static string Replace(string szValue,string szPattern, string szReplacement)
		{
			Regex Phone = new Regex(szPattern);
			if (Phone.IsMatch(szValue))
			{
				string szResult = Phone.Replace(szValue, szReplacement);
				return szResult;
			}
			else
				return null;

		}

		#endregion Methods

		#region Properties

		//*************************************************************************************************
		//  Properties
		//*************************************************************************************************
		private static string PhonePatternLong
		{
            get { return @"^\(?([0-9]{3})\)?[-. ]?([0-9]{3})[-. ]?([0-9]{4})$"; }
		}

		private static string PhoneReplacementLong
		{
			get { return "$1-$2-$3"; }
		}

		private static string PhonePatternShort
		{
            get { return @"^?([0-9]{3})[-. ]?([0-9]{4})$"; }
		}

		private static string PhoneReplacementShort
		{
			get { return "$1-$2"; }
		}

		#endregion Properties
	}

}
