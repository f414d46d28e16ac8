/*
 * Locates, reads and writes a per-company settings file under the user's application data folder.
 * Filename derives the path from a company name. Load reads the file as an XML-serialized
 * PropertiesLocalUserModel and, if that fails, reparses it with LoadLegacy as an older
 * name-and-value line format. Save always writes the XML form, so a legacy file that is loaded and
 * then saved comes back as XML. A missing file yields a model with default values.
 */
using System;
using System.Linq;
using System.Text;
using System.IO;
using System.Xml.Serialization;
using System.Xml;
using SolveTia.Models;

namespace SolveTia.Controllers
{
	public class PropertiesLocalController
	{
		#region Methods

		//*************************************************************************************************
		//  Methods
		//*************************************************************************************************
		public static string Filename(string CompanyName)
		{
			// replace invalid characters
			char[] invalidFilename = Path.GetInvalidFileNameChars();
			// Drops characters the file system rejects and also ampersands; spaces are removed
			// afterwards.
			StringBuilder buffer = new StringBuilder();
			foreach (char character in CompanyName)
			{
				if (!invalidFilename.Contains(character) && !character.Equals('&'))
					buffer.Append(character);
			}
			// Example: "North & South Supply" becomes NorthSouthSupply.CFG inside an ESC folder
			// under the application data folder.
			string PropertiesFilename = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\ESC\\" + buffer.ToString().Replace(" ", "") + ".CFG";

			return PropertiesFilename;
		}

		/// <summary>
		/// Returns a default model when the file does not exist, the deserialized model when the
		/// file is valid XML, and otherwise whatever LoadLegacy reads from the same file.
		/// </summary>
		public static PropertiesLocalUserModel Load(string filename)
		{
            PropertiesLocalUserModel model = new PropertiesLocalUserModel();

            if (File.Exists(filename))
            {
                XmlSerializer deserializer = new XmlSerializer(typeof(PropertiesLocalUserModel));
                StreamReader streamReader = new StreamReader(filename);
                try
                {
                    // DTDs are ignored and no resolver is set, so the reader does not fetch
                    // external entities while parsing.
                    XmlReader xmlReader = XmlReader.Create(streamReader, new XmlReaderSettings { DtdProcessing = DtdProcessing.Ignore, XmlResolver = null });
                    model = (PropertiesLocalUserModel)deserializer.Deserialize(xmlReader);
                }
                catch (Exception)
                {
                    // Any deserialization exception leads to the legacy parse, not just format
                    // errors. The reader is closed first because LoadLegacy opens the file again
                    // with its own reader.
                    streamReader.Close();

                    // check for an old properties import file
                    return (LoadLegacy(filename));
                }

                streamReader.Close();
            }

			return model;
		}

		/// <summary>
		/// Reads the older format, where a setting's name is on one line and its value on the next.
		/// Blank lines and lines starting with [ are skipped on their own, without consuming a
		/// value line. Unknown names consume and discard their value line.
		/// </summary>
		private static PropertiesLocalUserModel LoadLegacy(string filename)
		{
			PropertiesLocalUserModel model = new PropertiesLocalUserModel();

			// check for an old properties import file
			StreamReader reader = new StreamReader(filename);
			try
			{
				bool EOF = false;

				// ReadLine returns null only at end of file, which ends the loop. A name on the
				// last line gets a null value; int.Parse and bool.Parse reject it, and string
				// settings store it as null.
				while (!EOF)
				{
					string propertyName = reader.ReadLine();

					if (propertyName != null)
					{
						// The empty check must come first, because Substring(0, 1) throws on an
						// empty string.
						if (!String.IsNullOrEmpty(propertyName) && !propertyName.Substring(0, 1).Equals("["))
						{
							string propertyValue = reader.ReadLine();

							switch (propertyName)
							{
								case "EDBTopBackColor":
									// Colors are stored as integers and go into the model's
									// Int-suffixed properties.
									model.EDBTopBackColorInt = int.Parse(propertyValue);
									break;
								case "EDBTopForeColor":
									model.EDBTopForeColorInt = int.Parse(propertyValue);
									break;
								case "EDBBottomBackColor":
									model.EDBBottomBackColorInt = int.Parse(propertyValue);
									break;
								case "EDBBottomForeColor":
									model.EDBBottomForeColorInt = int.Parse(propertyValue);
									break;
								case "PagePort":
									model.PagePort = propertyValue;
									break;
								case "PageInit":
									model.PageInit = propertyValue;
									break;
								case "PageTerms":
									model.PageTerms = propertyValue;
									break;
								case "PageBaud":
									model.PageBaud = propertyValue;
									break;
								case "PageDialString":
									model.PageDialString = propertyValue;
									break;
								case "PageMaxChars":
									model.PageMaxCharsInt = int.Parse(propertyValue);
									break;
								case "PageDebugFile":
									model.PageDebugFile = propertyValue;
									break;
								case "PagePrefix":
									model.PagePrefix = propertyValue;
									break;
								case "PageServiceNum":
									model.PageServiceNum = propertyValue;
									break;
								case "PageMsgSeperator":
									model.PageMsgSeperator = propertyValue;
									break;
								case "PageMailLogon":
									model.PageMailLogon = propertyValue;
									break;
								case "PageMailAddress":
									model.PageMailAddress = propertyValue;
									break;
								case "CursorBackColor":
									model.CursorBackColorInt = int.Parse(propertyValue);
									break;
								case "CursorForeColor":
									model.CursorForeColorInt = int.Parse(propertyValue);
									break;
								case "RegisterID":
									model.RegisterID = propertyValue;
									break;
								case "InvCounter":
									model.InvCounter = propertyValue;
									break;
								case "RptLeftMargin":
									// Margins and map coordinates use decimal.Parse under the
									// current culture. A file written with a different decimal
									// separator either fails to parse or reads as a different
									// value.
									model.RptLeftMarginDbl = decimal.Parse(propertyValue);
									break;
								case "RptTopMargin":
									model.RptTopMarginDbl = decimal.Parse(propertyValue);
									break;
								case "LabelDefault":
									model.LabelDefault = propertyValue;
									break;
								case "BackupPath":
									model.BackupPath = propertyValue;
									break;
								case "GoldminePath":
									model.GoldminePath = propertyValue;
									break;
								case "GoldmineSQL":
									// bool.Parse accepts True or False in any case, with
									// surrounding whitespace; other text such as 1 throws.
									model.GoldmineSQLBool = bool.Parse(propertyValue);
									break;
								case "EnableMap":
									model.EnableMapBool = bool.Parse(propertyValue);
									break;
								case "MapTopLat":
									model.MapTopLatDbl = decimal.Parse(propertyValue);
									break;
								case "MapTopLng":
									model.MapTopLngDbl = decimal.Parse(propertyValue);
									break;
								case "MapBottomLat":
									model.MapBottomLatDbl = decimal.Parse(propertyValue);
									break;
								case "MapBottomLng":
									model.MapBottomLngDbl = decimal.Parse(propertyValue);
									break;
								case "InvoicePrinter":
									model.InvoicePrinter = propertyValue;
									break;
								case "InvoiceCopies":
									model.InvoiceCopiesInt = int.Parse(propertyValue);
									break;
								case "PrintPackingList":
									model.PrintPackingListBool = bool.Parse(propertyValue);
									break;
								case "PackingCopies":
									model.PackingCopiesInt = int.Parse(propertyValue);
									break;
								case "TicketPrinter":
									model.TicketPrinter = propertyValue;
									break;
								case "StatementCopies":
									model.StatementCopiesInt = int.Parse(propertyValue);
									break;
								case "QuickBooksPath":
									model.QuickBooksPath = propertyValue;
									break;
								case "MapSize":
									model.MapSizeInt = int.Parse(propertyValue);
									break;
								case "CrusaidePath":
									model.CrusaidePath = propertyValue;
									break;
								case "MailLogon":
									model.MailLogon = propertyValue;
									break;
								case "MailAddress":
									model.MailAddress = propertyValue;
									break;
								case "ShowStartup":
									model.ShowStartupInt = int.Parse(propertyValue);
									break;
								case "QualInvoiceWidth1":
									model.QualInvoiceWidth1 = int.Parse(propertyValue);
									break;
								case "QualInvoiceWidth2":
									model.QualInvoiceWidth2 = int.Parse(propertyValue);
									break;
								case "QualInvoiceWidth3":
									model.QualInvoiceWidth3 = int.Parse(propertyValue);
									break;
								case "QualInvoiceWidth4":
									model.QualInvoiceWidth4 = int.Parse(propertyValue);
									break;
								case "QualInvoiceWidth5":
									model.QualInvoiceWidth5 = int.Parse(propertyValue);
									break;
								case "QuickBooksConnect":
									// Enumerated settings are stored as integers, and a cast from
									// int does not check that the value is a defined member of the
									// enum.
									model.QuickBooksConnectInt = (PropertiesLocalUserModel.QuickBooksConnectEnum)int.Parse(propertyValue);
									break;
								case "QuickBooksPOSPost":
									// The QuickBooksPOSPost key fills AccountingPOSPostBool. Other
									// keys also differ from their property names, such as
									// DispAutoLoadSel and the Map...Save keys.
									model.AccountingPOSPostBool = bool.Parse(propertyValue);
									break;
								case "PeachtreeServer":
									model.PeachtreeServer = propertyValue;
									break;
								case "FRPDesc1":
									model.FRPDesc1 = propertyValue;
									break;
								case "FRPDesc2":
									model.FRPDesc2 = propertyValue;
									break;
								case "FRPDesc3":
									model.FRPDesc3 = propertyValue;
									break;
								case "FRPDesc4":
									model.FRPDesc4 = propertyValue;
									break;
								case "FRPDesc5":
									model.FRPDesc5 = propertyValue;
									break;
								case "FRPDesc6":
									model.FRPDesc6 = propertyValue;
									break;
								case "CallerIDEnabled":
									model.CallerIDEnabled = bool.Parse(propertyValue);
									break;
								case "CallerIDPopup":
									model.CallerIDPopup = bool.Parse(propertyValue);
									break;
								case "CallerIDTAPIDevice":
									model.CallerIDTAPIDevice = propertyValue;
									break;
								case "CallerIDLogInformationalMessages":
									model.CallerIDLogInformationalMessages = bool.Parse(propertyValue);
									break;
								case "CallerIDConnType":
									model.CallerIDConnType = (PropertiesLocalUserModel.CallerIDConnTypeEnum)int.Parse(propertyValue);
									break;
								case "CallerIDIPAddr":
									model.CallerIDIPAddr = propertyValue;
									break;
								case "CallerIDTCPPort":
									model.CallerIDTCPPort = int.Parse(propertyValue);
									break;
								case "CallerIDComPort":
									model.CallerIDComPort = int.Parse(propertyValue);
									break;
								case "CallerIDBaudRate":
									model.CallerIDBaudRate = int.Parse(propertyValue);
									break;
								case "CallerIDStopBits":
									model.CallerIDStopBits = int.Parse(propertyValue);
									break;
								case "CallerIDParity":
									model.CallerIDParity = propertyValue;
									break;
								case "CallerIDDatabits":
									model.CallerIDDatabits = int.Parse(propertyValue);
									break;
								case "CallerIDUDPPort":
									model.CallerIDUDPPort = int.Parse(propertyValue);
									break;
								case "DispAutoLoadSel":
									model.DispAutoLoadSelected = bool.Parse(propertyValue);
									break;
								case "DispDisplayMode":
									model.DispDisplayMode = (PropertiesLocalUserModel.DispDisplayModeEnum)int.Parse(propertyValue);
									break;
								case "SMTPDocUser":
									model.SMTPDocUser = propertyValue;
									break;
								case "SMTPDocAddr":
									model.SMTPDocAddr = propertyValue;
									break;
								case "DispatchPrinter":
									model.DispatchPrinter = propertyValue;
									break;
								case "DocumentArchiveDirectory":
									model.DocumentArchiveDirectory = propertyValue;
									break;
								case "RouteOptimizeEndPoint":
									model.RouteOptimizeEndPoint = (PropertiesLocalUserModel.RouteOptimizedEndPointEnum)int.Parse(propertyValue);
									break;
								case "RouteOptimizeEndPointWarning":
									model.RouteOptimizeEndPointWarning = bool.Parse(propertyValue);
									break;
								case "MapPinned":
									model.MapPinned = bool.Parse(propertyValue);
									break;
								case "MapXSave":
									model.MapX = int.Parse(propertyValue);
									break;
								case "MapYSave":
									model.MapY = int.Parse(propertyValue);
									break;
								case "MapWidthSave":
									model.MapWidth = int.Parse(propertyValue);
									break;
								case "MapHeightSave":
									model.MapHeight = int.Parse(propertyValue);
									break;
								case "TenderState":
									model.TenderState = int.Parse(propertyValue);
									break;
								case "TenderStatePOS":
									model.TenderStatePOS = int.Parse(propertyValue);
									break;
								case "SalesDisablePrintDialog":
									model.SalesDisablePrintDialog = bool.Parse(propertyValue);
									break;
								case "SpellDialogX":
									model.SpellDialogX = int.Parse(propertyValue);
									break;
								case "SpellDialogY":
									model.SpellDialogY = int.Parse(propertyValue);
									break;
								case "DepositPrint":
									model.DepositPrint = bool.Parse(propertyValue);
									break;
								case "BarcodeDefault":
									model.BarcodeDefault = bool.Parse(propertyValue);
									break;
							}
						}
					}
					else
					{
						EOF = true;
					}
				}
			}
			catch (Exception expError)
			{
				// Any read or parse failure is rethrown as a plain Exception with the original
				// message, and the finally still closes the reader.
				throw new Exception(expError.Message);
			}
			finally
			{
				reader.Close();
			}

			return model;
		}

		/// <summary>
		/// Writes the model as XML, replacing any existing file at the path because append is
		/// false. The folder returned by Filename must already exist, since StreamWriter does not
		/// create directories.
		/// </summary>
		public static void Save(string filename, PropertiesLocalUserModel model)
		{
			XmlSerializer xmlSerializer = new XmlSerializer(typeof(PropertiesLocalUserModel));
			StreamWriter printWriter = new StreamWriter(filename, false);
			xmlSerializer.Serialize(printWriter, model);
			printWriter.Close();
		}

		#endregion Methods
	}
}
