/*
 * Holds the app's navigation flags and in-progress work in one mutable clsState object and
 * converts it to and from XML text. The state covers the Going… and In… booleans, search inputs
 * and results, the equipment being added, quote and payment objects, management-dispatch
 * selections and history selections. Because all of these are public members, any screen can read
 * what an earlier one set. StateSerializer.SaveToXML writes a clsState to an XML string using
 * writer settings and namespaces from its base class. Load builds a new clsState from such a
 * string, and CleanState resets part of the data to null.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Xml.Serialization;
using System.Xml;
using System.IO;

using SolveTia;

namespace VelviTix
{
    /// <summary>
    /// XmlSerializer writes every public field and public get/set property here. Renaming a member
    /// changes its element name, so XML saved under the old name no longer fills that member on
    /// Load. XmlSerializer also needs the implicit public parameterless constructor.
    /// </summary>
    public class clsState
    {
        /// <summary>
        /// XmlSerializer stores the member name, such as Customer, not its number, so renaming a
        /// member breaks existing saved XML.
        /// </summary>
        public enum eAppArea
        {
            Dispatches,
            Customer,
            Management
        }

        /// <summary>
        /// The values 0 through 8 are fixed explicitly, so an int cast to this type still maps to
        /// the same panel if members are reordered. The XML still records the name.
        /// </summary>
        public enum eDispatchDetailsPanels
        {
            Dispatch = 0,
            Equipment = 1,
            History = 2,
            Agreements = 3,
            Invoice = 4,
            Payments = 5,
            Documents = 6,
            Quotes = 7,
            Summary = 8
        }

        public eAppArea AppArea
        {
            get;
            set;
        }

        /// <summary>
        /// Public fields such as this one are serialized just like the auto-properties.
        /// </summary>
        public bool InDemoMode;

        public string ErrorDescription
        {
            get;
            set;
        }

        public string StatusChangeNotifications
        {
            get;
            set;
        }

        public bool SyncDispatches;

        public bool GoingToDispatchListScreen
        {
            get;
            set;
        }

        public eDispatchDetailsPanels DispatchDetailsPanel
        {
            get;
            set;
        }

        public bool GoingToDispatchDetails
        {
            get;
            set;
        }

        public bool GoingToItemSearch
        {
            get;
            set;
        }

        public bool TriedToCreateInvoice
        {
            get;
            set;
        }

        public bool InDispatchDetailsScreen
        {
            get;
            set;
        }

        public bool AddingNewSalesItem
        {
            get;
            set;
        }

        /// <summary>
        /// If the list was null when saved, XmlSerializer writes no element and it stays null after
        /// Load, so check for null before enumerating.
        /// </summary>
        public List<SaleEntry> PartSearchResults
        {
            get;
            set;
        }

        public List<SaleEntry> ScannedParts
        {
            get;
            set;
        }

        public bool GoingCustomerSearch
        {
            get;
            set;
        }

        public string CustomerSearchResults
        {
            get;
            set;
        }

        public string CustomerSearchAddress
        {
            get;
            set;
        }

        /// <summary>
        /// SaveToXML can only succeed if clsCustomerSearchResult is itself serializable by
        /// XmlSerializer, and the same holds for every other custom member type here.
        /// </summary>
        public clsCustomerSearchResult SelectedCustomer;

        public bool AddingNewEquipment
        {
            get;
            set;
        }

        public List<string> ManufacturersList
        {
            get;
            set;
        }

        public List<string> EqTypeList
        {
            get;
            set;
        }

        public List<string> EqLocation
        {
            get;
            set;
        }

        public EquipmentEntry CurrentEquipmentEntry
        {
            get;
            set;
        }

        public List<clsCustomField> EQCustomFields
        {
            get;
            set;
        }

        public string NewStatus
        {
            get;
            set;
        }

        /// <summary>
        /// This is a non-nullable DateTime, so it is always written. If the element is absent on
        /// Load, it keeps DateTime.MinValue.
        /// </summary>
        public DateTime StatusChangeTime
        {
            get;
            set;
        }

        public bool StatusChangeConfirmed
        {
            get;
            set;
        }

        public bool EnteringQuote
        {
            get;
            set;
        }

        public bool EnteringQuoteFromDispatch
        {
            get;
            set;
        }

        public bool AuthorizingQuoteFromDispatch
        {
            get;
            set;
        }

        public bool GoingToQuoteScreen
        {
            get;
            set;
        }

        public MobileQuote CurrentMobileQuote
        {
            get;
            set;
        }

        public MerchantWareTransaction MerchantWareTransObject
        {
            get;
            set;
        }

        public bool GoingToManagementHome
        {
            get;
            set;
        }

        public string CurrentTechNo
        {
            get;
            set;
        }

        public string CurrentTechName
        {
            get;
            set;
        }

        public MobMgmtDispListItem CurrentMobMgmtDispListItem
        {
            get;
            set;
        }

        public MobMgmtDispatch CurrentMobMgmtDispatch
        {
            get;
            set;
        }

        public string MobMgmtTech
        {
            get;
            set;
        }

        public string MobMgmtTechName
        {
            get;
            set;
        }

        public string MobMgmtPromDate
        {
            get;
            set;
        }

        public string MobMgmtPromTime
        {
            get;
            set;
        }

        public string MobMgmtNotes
        {
            get;
            set;
        }

        public string CustomerSearchFirstName
        {
            get;
            set;
        }

        public string CustomerSearchLastName
        {
            get;
            set;
        }

        public string CustomerSearchPhone
        {
            get;
            set;
        }

        public string AddDispatchPO
        {
            get;
            set;
        }

        public string AddDispatchFirstName
        {
            get;
            set;
        }

        public string AddDispatchLastName
        {
            get;
            set;
        }

        public string AddDispatchAddress1
        {
            get;
            set;
        }

        public string AddDispatchAddress2
        {
            get;
            set;
        }

        public string AddDispatchCity
        {
            get;
            set;
        }

        public string AddDispatchState
        {
            get;
            set;
        }

        public string AddDispatchZip
        {
            get;
            set;
        }

        public string AddDispatchPhone
        {
            get;
            set;
        }

        public bool SigCaptureAutherizing
        {
            get;
            set;
        }

        public bool GoBackPastSigCapContract
        {
            get;
            set;
        }

        public bool ViewingRecentDispatches
        {
            get;
            set;
        }

        /// <summary>
        /// XmlSerializer writes a byte array as base64, which takes 4 characters per 3 bytes. A
        /// 300,000-byte PDF therefore adds about 400,000 characters to the saved string.
        /// </summary>
        public byte[] PDF
        {
            get;
            set;
        }

        public SolveTia.Models.HistoryItemModel CurrentHistoryItemModel
        {
            get;
            set;
        }

        public MobileInvoice CurrentHistoryMobileInvoice
        {
            get;
            set;
        }

        public SolveTia.Models.DispatchModel CurrentHistoryDispatchModel
        {
            get;
            set;
        }

        public List<HistoryEntry> CurrentHistoryListHistoryEntry
        {
            get;
            set;
        }

        /// <summary>
        /// Only the equipment lookup lists, the current equipment entry and the part search results
        /// are set to null. ScannedParts, the quote, history and every other member keep their
        /// values, so code reading the cleared members afterwards must handle null.
        /// </summary>
        public void CleanState()
        {
            EQCustomFields = null;
            ManufacturersList = null;
            EqTypeList = null;
            EqLocation = null;
            CurrentEquipmentEntry = null;
            PartSearchResults = null;
        }
    }

    public class StateSerializer : ESCMobileSerializer
    {
        public string SaveToXML(clsState obj)
        {
            // The XmlWriter writes into this StringBuilder. The using block must end before
            // sb.ToString, because disposing the writer flushes it, and reading earlier could
            // return truncated XML.
            StringBuilder sb = new StringBuilder();
            using (XmlWriter writer = XmlWriter.Create(sb, GetXmlWriterSettings()))
            {
                XmlSerializer ser = new XmlSerializer(typeof(clsState));
                // The namespaces come from the base class, so the prefixes in the output are
                // whatever it supplies.
                ser.Serialize(writer, obj, GetXmlSerializerNamespaces());
            }
            return sb.ToString();
        }

        /// <summary>
        /// This returns a new clsState and never modifies an existing one. A null szXML makes
        /// StringReader throw. Malformed XML, or a root element that does not match clsState, makes
        /// Deserialize throw InvalidOperationException.
        /// </summary>
        public clsState Load(string szXML)
        {
            using (XmlReader reader = XmlReader.Create(new StringReader(szXML)))
            {
                XmlSerializer ser = new XmlSerializer(typeof(clsState));
                return (clsState)ser.Deserialize(reader);
            }
        }
    }
}
