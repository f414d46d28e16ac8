using System;
using System.Text;
using System.Linq;
using System.Text;

namespace SolveTia.Controllers
{
	public class ProperString
	{
		#region Enumerations

		//*************************************************************************************************
		//  Enumerations
		//*************************************************************************************************
		public enum ContentTypeEnum
		{
			GeneralText,
			ProperName
		}

		#endregion Enumerations

		#region Methods

		/// <summary>
		/// Turns all-caps text into proper case and returns mixed-case text unchanged. Letters
		/// after punctuation are capitalised, except after an apostrophe in general text. A letter
		/// after a space is capitalised only for proper names, so general text capitalises just the
		/// first letter of each sentence-like run.
		/// </summary>
		public static string Process(string target, ContentTypeEnum contentType)
		{
			try
			{
				// A null target throws here, and the catch returns null.
				if (target.Equals(target.ToUpper()))
				{
					// started with a string that is all upper case, we will proceed. Otherwise just return the submitted string
					StringBuilder sb = new StringBuilder();

					bool boolNextCharUpper = true;
					string lowerString = target.ToLower();
					for (int i = 0; i < lowerString.Length; i++)
					{
						char currentChar = lowerString[i];
						char outChar = currentChar;

						if (Char.IsLetter(outChar))
						{
							if (boolNextCharUpper)
								outChar = Char.ToUpper(outChar);
							boolNextCharUpper = false;
						}
						else if (Char.IsPunctuation(outChar))
						{
							// this is a punctuation character
							if (!outChar.Equals('\''))
							{
								boolNextCharUpper = true;
							} 
							else
							{
								if (contentType == ContentTypeEnum.ProperName)
									boolNextCharUpper = true;
							}
						}
						else if (outChar.Equals(' '))
						{
							if (contentType == ContentTypeEnum.ProperName)
								boolNextCharUpper = true;
						}

						sb.Append(outChar);
					}
					return sb.ToString();
				}
				else
					return target;
				
			}
			catch
			{
				// an error occurred just pass in the text that we got in
				return target;
			}			
		}

		#endregion Methods
	}
}
