/*
 * Holds one service dispatch record: job identity, customer and billing address, up to six
 * contacts, notes, status and several child lists (status entries, history, equipment, quotes,
 * service agreements, subtasks, attached documents, tech invoice hours). Every child list starts
 * as an empty list, and NullEmptyCollections later replaces the empty ones with null. Each Find
 * method scans one list for a key and stores the first hit in the matching Current property, so
 * callers run Find and then read Current. ProcessEquipmentListResult merges an XML server reply
 * into the equipment list, and CompareTo orders dispatches by promised date and time, then
 * priority.
 */
using System;
using System.IO;
using System.Xml.Linq;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using SolveTia.Models;

namespace SolveTia
{
	/// <summary>
	/// Dispatch record built on MobileInvoicingBase; PromDate and PromTime, used by CompareTo, come
	/// from that base class.
	/// </summary>
	[Serializable]
	public class MobileDispatch : MobileInvoicingBase
	{
		/// <summary>
		/// Does nothing itself; every field gets its starting value from the initializers at the
		/// bottom of the class.
		/// </summary>
		public MobileDispatch()
		{
		}

		[DefaultValue("")]
		public string User { get { return m_szUser; } set { m_szUser = value; } }
		[DefaultValue("")]
		public string TechID { get { return m_szTechID; } set { m_szTechID = value; } }
		[DefaultValue("")]
		public string Dispatch { get { return m_szDispatch; } set { m_szDispatch = value; } }
		[DefaultValue("")]
		public string Ctr { get { return m_szCtr; } set { m_szCtr = value; } }
		[DefaultValue(false)]
		public bool Locked { get { return m_bLocked; } set { m_bLocked = value; } }
		[DefaultValue(false)]
		public bool MarkedToDelete { get { return m_bMarkedToDelete; } set { m_bMarkedToDelete = value; } }

		[DefaultValue("")]
		public string FirstName { get { return m_szFirstName; } set { m_szFirstName = value; } }
		[DefaultValue("")]
		public string LastName { get { return m_szLastName; } set { m_szLastName = value; } }
		[DefaultValue("")]
		public string Add1 { get { return m_szAdd1; } set { m_szAdd1 = value; } }
		[DefaultValue("")]
		public string Add2 { get { return m_szAdd2; } set { m_szAdd2 = value; } }
		[DefaultValue("")]
		public string City { get { return m_szCity; } set { m_szCity = value; } }
		[DefaultValue("")]
		public string State { get { return m_szState; } set { m_szState = value; } }
		[DefaultValue("")]
		public string Zip { get { return m_szZip; } set { m_szZip = value; } }
		/// <summary>
		/// Read-only value built from City, State and Zip. Example: "Austin", "TX", "78701" gives
		/// "Austin, TX 78701". With all three empty the raw text is ",  ", which trims to "," and
		/// is turned into "". With only Zip "12345" the result is ", 12345" with a leading comma,
		/// because only the bare comma case is cleared.
		/// </summary>
		public string CityStateZip
		{
			get
			{
				string sz = City + ", " + State + " " + Zip;
				sz = sz.Trim();
				if(sz == ",")
					sz = "";
				return sz;
			}
		}

		[DefaultValue("")]
		public string BillingLocName { get { return m_szBillingLocName; } set { m_szBillingLocName = value; } }
		[DefaultValue("")]
		public string BillingAdd1 { get { return m_szBillingAdd1; } set { m_szBillingAdd1 = value; } }
		[DefaultValue("")]
		public string BillingAdd2 { get { return m_szBillingAdd2; } set { m_szBillingAdd2 = value; } }
		[DefaultValue("")]
		public string BillingCity { get { return m_szBillingCity; } set { m_szBillingCity = value; } }
		[DefaultValue("")]
		public string BillingState { get { return m_szBillingState; } set { m_szBillingState = value; } }
		[DefaultValue("")]
		public string BillingZip { get { return m_szBillingZip; } set { m_szBillingZip = value; } }
		[DefaultValue("")]
		public string BillingEmail { get { return m_szBillingEmail; } set { m_szBillingEmail = value; } }

		[DefaultValue("")]
		public string CalledInBy { get { return m_szCalledInBy; } set { m_szCalledInBy = value; } }
		[DefaultValue("")]
		public string LocationNotes { get { return m_szLocationNotes; } set { m_szLocationNotes = value; } }
		[DefaultValue("")]
		public string Complaint1 { get { return m_szComplaint1; } set { m_szComplaint1 = value; } }
		[DefaultValue("")]
		public string Complaint2 { get { return m_szComplaint2; } set { m_szComplaint2 = value; } }
		[DefaultValue("")]
		public string Complaint3 { get { return m_szComplaint3; } set { m_szComplaint3 = value; } }
		[DefaultValue("")]
		public string Complaint4 { get { return m_szComplaint4; } set { m_szComplaint4 = value; } }
		[DefaultValue("")]
		public string DispatchNotes { get { return m_szDispatchNotes; } set { m_szDispatchNotes = value; } }
		[DefaultValue("")]
		public string UnsentNotes { get { return m_szUnsentNotes; } set { m_szUnsentNotes = value; } }
		[DefaultValue(false)]
		public bool Complete { get { return m_bComplete; } set { m_bComplete = value; } }
		[DefaultValue("")]
		public string UsageLbl { get { return m_szUsageLbl; } set { m_szUsageLbl = value; } }
		[DefaultValue("")]
		public string SigCap { get { return m_szSigCap; } set { m_szSigCap = value; } }
		[DefaultValue(false)]
		public bool Modified { get { return m_bModified; } set { m_bModified = value; } }

		[DefaultValue("")]
		public string Directions { get { return m_szDirections; } set { m_szDirections = value; } }
		[DefaultValue("")]
		public string Contact1 { get { return m_szContact1; } set { m_szContact1 = value; } }
		[DefaultValue("")]
		public string Contact2 { get { return m_szContact2; } set { m_szContact2 = value; } }
		[DefaultValue("")]
		public string Contact3 { get { return m_szContact3; } set { m_szContact3 = value; } }
		[DefaultValue("")]
		public string Contact4 { get { return m_szContact4; } set { m_szContact4 = value; } }
		[DefaultValue("")]
		public string Contact5 { get { return m_szContact5; } set { m_szContact5 = value; } }
		[DefaultValue("")]
		public string Contact6 { get { return m_szContact6; } set { m_szContact6 = value; } }
		[DefaultValue("")]
		public string Phone1 { get { return m_szPhone1; } set { m_szPhone1 = value; } }
		[DefaultValue("")]
		public string Phone2 { get { return m_szPhone2; } set { m_szPhone2 = value; } }
		[DefaultValue("")]
		public string Phone3 { get { return m_szPhone3; } set { m_szPhone3 = value; } }
		[DefaultValue("")]
		public string Phone4 { get { return m_szPhone4; } set { m_szPhone4 = value; } }
		[DefaultValue("")]
		public string Phone5 { get { return m_szPhone5; } set { m_szPhone5 = value; } }
		[DefaultValue("")]
		public string Phone6 { get { return m_szPhone6; } set { m_szPhone6 = value; } }
		[DefaultValue("")]
		public string Email1 { get { return m_szEmail1; } set { m_szEmail1 = value; } }
		[DefaultValue("")]
		public string Email2 { get { return m_szEmail2; } set { m_szEmail2 = value; } }
		[DefaultValue("")]
		public string Email3 { get { return m_szEmail3; } set { m_szEmail3 = value; } }
		[DefaultValue("")]
		public string Email4 { get { return m_szEmail4; } set { m_szEmail4 = value; } }
		[DefaultValue("")]
		public string Email5 { get { return m_szEmail5; } set { m_szEmail5 = value; } }
		[DefaultValue("")]
		public string Email6 { get { return m_szEmail6; } set { m_szEmail6 = value; } }
		[DefaultValue("")]
		public string Priority { get { return m_szPriority; } set { m_szPriority = value; } }
		[DefaultValue(0)]
		public int PriorityColor { get { return m_iPriorityColor; } set { m_iPriorityColor = value; } }

		/// <summary>
		/// Runs the base class step first, then sets each of the eight listed child lists to null
		/// when it is empty. HistoryNew is not touched. Afterwards the list getters can return
		/// null, and AddStatusEntry or any Find method that loops over a nulled list throws
		/// NullReferenceException.
		/// </summary>
		public override void NullEmptyCollections()
		{
			base.NullEmptyCollections();
			if(m_listStatus != null && m_listStatus.Count == 0)
				m_listStatus = null;
			if(m_listHistory != null && m_listHistory.Count == 0)
				m_listHistory = null;
			if(m_listEquipment != null && m_listEquipment.Count == 0)
				m_listEquipment = null;
			if(m_listQuotes != null && m_listQuotes.Count == 0)
				m_listQuotes = null;
			if(m_listServiceAgreements != null && m_listServiceAgreements.Count == 0)
				m_listServiceAgreements = null;
			if(m_listSubtasks != null && m_listSubtasks.Count == 0)
				m_listSubtasks = null;
			if(m_listDocuments != null && m_listDocuments.Count == 0)
				m_listDocuments = null;
			if(m_listTechInvoiceHours != null && m_listTechInvoiceHours.Count == 0)
				m_listTechInvoiceHours = null;
		}

		[DefaultValue("")]
		public string Status { get { return m_szStatus; } set { m_szStatus = value; } }

		/// <summary>
		/// Has no setter; entries are added only through AddStatusEntry. This getter returns null
		/// once NullEmptyCollections has cleared an empty list.
		/// </summary>
		[DefaultValue(null)]
		public List<StatusEntry> StatusEntries { get { return m_listStatus; } }
		[DefaultValue(null)]
		public StatusEntry CurrentStatusEntry { get { return m_objCurrentStatusEntry; } set { m_objCurrentStatusEntry = value; } }
		/// <summary>
		/// Creates a new entry, makes it the current one and appends it. Each call adds one entry
		/// with no duplicate check, so calling twice with the same status gives two entries.
		/// </summary>
		public void AddStatusEntry(string szStatus, DateTime dtDate, bool bSent)
		{
			m_objCurrentStatusEntry = new StatusEntry();
			m_objCurrentStatusEntry.Status = szStatus;
			m_objCurrentStatusEntry.Date = dtDate;
			m_objCurrentStatusEntry.Sent = bSent;
			m_listStatus.Add(m_objCurrentStatusEntry);
		}
		
		/// <summary>
		/// Read-only access to the older history list.
		/// </summary>
		[Obsolete]
		[DefaultValue(null)]
		public List<HistoryEntry> History { get { return m_listHistory; } }
		
		[DefaultValue(null)]
		public HistoryEntry CurrentHistoryEntry { get { return m_objCurrentHistoryEntry; } set { m_objCurrentHistoryEntry = value; } }
		
		/// <summary>
		/// Linear scan that stops at the first entry whose ListID matches. On a miss it returns
		/// false and leaves CurrentHistoryEntry unchanged.
		/// </summary>
		[Obsolete]
		public bool FindHistory(Guid guidListID)
		{
			foreach(HistoryEntry entry in m_listHistory)
				if(entry.ListID == guidListID)
				{
					m_objCurrentHistoryEntry = entry;
					return true;
				}
			return false;
		}
		/// <summary>
		/// Starts at -1 from its field initializer, matching the declared default.
		/// </summary>
		[DefaultValue(-1)]
		public int HistoryBlock { get { return m_iHistoryBlock; } set { m_iHistoryBlock = value; } }
		[DefaultValue(false)]
		public bool HistoryMoreAvailable { get { return m_bHistoryMoreAvailable; } set { m_bHistoryMoreAvailable = value; } }

		/// <summary>
		/// Read-only, and the one history list that NullEmptyCollections never nulls.
		/// </summary>
		[DefaultValue(null)]
		public List<HistoryItemModel> HistoryNew { get { return m_listHistoryNew; } }
		[DefaultValue(null)]
		public HistoryItemModel CurrentHistoryEntryNew { get { return m_objCurrentHistoryEntryNew; } set { m_objCurrentHistoryEntryNew = value; } }
		[DefaultValue(null)]
		public List<EquipmentEntry> Equipment { get { return m_listEquipment; } }
		/// <summary>
		/// Set by FindEquipment or directly by callers; it is not cleared when the list is rebuilt.
		/// </summary>
		public EquipmentEntry CurrentEquipmentEntry { get { return m_objCurrentEquipmentEntry; } set { m_objCurrentEquipmentEntry = value; } }
		/// <summary>
		/// Returns true and sets CurrentEquipmentEntry on the first entry with a matching ListID.
		/// On a miss it returns false and keeps the previous current entry.
		/// </summary>
		public bool FindEquipment(Guid guidListID)
		{
			foreach(EquipmentEntry entry in m_listEquipment)
				if(entry.ListID == guidListID)
				{
					m_objCurrentEquipmentEntry = entry;
					return true;
				}
			return false;
		}
		/// <summary>
		/// Returns true only when the first Result element's text is exactly "Success". With no
		/// Result element it returns false and szError stays "". A non-success result puts the
		/// result text into szError, and any exception puts its message there. The merge first
		/// drops downloaded entries that were not edited, then adds each server item whose Counter
		/// is not already present. Example: local A (Counter "5", unmodified), B (Counter "6",
		/// Modified), C (Counter ""); the server sends 5, 6, 7. A is dropped, 6 is skipped because
		/// B matches it, and 5 and 7 are added, giving B, C, 5, 7.
		/// </summary>
		public bool ProcessEquipmentListResult(string szXML, ref string szError)
		{
            bool processed = false;
			// Cleared up front so a successful call never returns an error text left over from an
			// earlier call.
			szError = "";
            try
            {
				// Malformed XML throws here, and a null szXML makes the StringReader constructor
				// throw; the catch below turns both into szError.
				XElement element = XElement.Load(new StringReader(szXML));
				// Descendants matches Result at any depth; only the first match is used below.
				var results = from query in element.Descendants("Result") select query.Value;
				if(results.Count() > 0)
				{
					string szResult = results.ElementAt(0);
					if(szResult == "Success")
                    {
						// Removals are gathered into a separate list because removing from
						// m_listEquipment while iterating it with foreach would throw
						// InvalidOperationException.
						List<EquipmentEntry> listRemove = new List<EquipmentEntry>();
						foreach (EquipmentEntry entry in m_listEquipment)
                        {
							// An entry with an empty Counter, or one marked Modified, is kept.
							// This preserves local entries and local edits across a download.
							if (!String.IsNullOrEmpty(entry.Counter) && !entry.Modified)
                            {
								listRemove.Add(entry);
                            }
                        }
						// Removal finishes before any item is added. An exception during the add
						// loop leaves the list with the removals done and only some items added.
						foreach(EquipmentEntry entry in listRemove)
                        {
							m_listEquipment.Remove(entry);
                        }

                        // Looks only at Equipment elements that are direct children of the root,
                        // then at Equip elements at any depth below them.
                        foreach (XElement xe in element.Elements("Equipment").Descendants("Equip"))
                        {
							bool match = false;
							// The scan also covers items added earlier in this same loop, so a
							// Counter repeated in the reply is added only once.
							foreach(EquipmentEntry entry in m_listEquipment)
                            {
								if(entry.Counter == clsXML.XElementToString(xe.Element("Counter")))
                                {
									match = true;
									break;
                                }
                            }
							if(!match)
                            {
								// Copies every listed child element into a new entry; Modified is
								// not set here.
								EquipmentEntry equipEntry = new EquipmentEntry();
								equipEntry.Attached = clsXML.XElementToBoolean(xe.Element("Attached"));
								equipEntry.Counter = clsXML.XElementToString(xe.Element("Counter"));
								equipEntry.SortCode = clsXML.XElementToString(xe.Element("SortCode"));
								equipEntry.Source = clsXML.XElementToString(xe.Element("Source"));
								equipEntry.Invoice = clsXML.XElementToString(xe.Element("Invoice"));
								equipEntry.ID = clsXML.XElementToString(xe.Element("ID"));
								equipEntry.Master = clsXML.XElementToString(xe.Element("Master"));
								equipEntry.Code = clsXML.XElementToString(xe.Element("Code"));
								equipEntry.EqType = clsXML.XElementToString(xe.Element("EqType"));
								equipEntry.EquipLoc = clsXML.XElementToString(xe.Element("EquipLoc"));
								equipEntry.Install = clsXML.XElementToString(xe.Element("Install"));
								equipEntry.Mfg = clsXML.XElementToString(xe.Element("Mfg"));
								equipEntry.Model = clsXML.XElementToString(xe.Element("Model"));
								equipEntry.Notes = clsXML.XElementToString(xe.Element("Notes"));
								equipEntry.SerAgrNo = clsXML.XElementToString(xe.Element("SerAgrNo"));
								equipEntry.Serial = clsXML.XElementToString(xe.Element("Serial"));
								equipEntry.Warranty = clsXML.XElementToString(xe.Element("Warranty"));
								equipEntry.Custom1 = clsXML.XElementToString(xe.Element("Custom1"));
								equipEntry.Custom2 = clsXML.XElementToString(xe.Element("Custom2"));
								equipEntry.Custom3 = clsXML.XElementToString(xe.Element("Custom3"));
								equipEntry.Custom4 = clsXML.XElementToString(xe.Element("Custom4"));
								equipEntry.Custom5 = clsXML.XElementToString(xe.Element("Custom5"));
								equipEntry.Custom6 = clsXML.XElementToString(xe.Element("Custom6"));
								equipEntry.Custom7 = clsXML.XElementToString(xe.Element("Custom7"));
								equipEntry.Custom8 = clsXML.XElementToString(xe.Element("Custom8"));
								m_listEquipment.Add(equipEntry);
							}
						}
						processed = true;
					}
					else
                    {
						// Only reached when a Result element exists but its text is not "Success";
						// the result text is appended so the caller can show it.
						szError = "Error downloading equipment. Result:" + szResult;
					}
				}
            }      
			catch(Exception ex)
            {
				// Any exception ends the call with processed still false.
				szError = ex.Message;
            }
            return processed;
		}
		
		[DefaultValue(null)]
		public List<MobileQuote> Quotes { get { return m_listQuotes; } }
		
		[DefaultValue(null)]
		public List<ServiceAgreementEntry> ServiceAgreements { get { return m_listServiceAgreements; } }
		public ServiceAgreementEntry CurrentServiceAgreementEntry { get { return m_objCurrentServiceAgreementEntry; } set { m_objCurrentServiceAgreementEntry = value; } }
		/// <summary>
		/// Compares with ==, which is ordinal and case-sensitive, and stops at the first matching
		/// Number. On a miss the current entry is left as it was.
		/// </summary>
		public bool FindServiceAgreement(string szNumber)
		{
			foreach(ServiceAgreementEntry entry in m_listServiceAgreements)
				if(entry.Number == szNumber)
				{
					m_objCurrentServiceAgreementEntry = entry;
					return true;
				}
			return false;
		}
				
		[DefaultValue(null)]
		public List<SubtasksEntry> Subtasks { get { return m_listSubtasks; } }
		
		[DefaultValue(null)]
		public List<AttachedDocumentEntry> AttachedDocuments { get { return m_listDocuments; } }
		public AttachedDocumentEntry CurrentAttachedDocumentEntry { get { return m_objCurrentAttachedDocumentEntry; } set { m_objCurrentAttachedDocumentEntry = value; } }
		/// <summary>
		/// Same pattern as the other Find methods: the first exact, case-sensitive ID match becomes
		/// CurrentAttachedDocumentEntry.
		/// </summary>
		public bool FindAttachedDocument(string szID)
		{
			foreach(AttachedDocumentEntry entry in m_listDocuments)
				if(entry.ID == szID)
				{
					m_objCurrentAttachedDocumentEntry = entry;
					return true;
				}
			return false;
		}

		[DefaultValue(0d)]
		public double TotalLaborHours
		{
			get { return m_dblTotalLaborHours; }
			set { m_dblTotalLaborHours = value; }
		}
		[DefaultValue(0d)]
		public double TotalOTHours
		{
			get { return m_dblTotalOTHours; }
			set { m_dblTotalOTHours = value; }
		}
		/// <summary>
		/// Getter only; rows are added through the returned list.
		/// </summary>
		[DefaultValue(null)]
		public List<TechInvoiceHourEntry> TechInvoiceHours
		{
			get { return m_listTechInvoiceHours; }
		}
		[DefaultValue(0)]
		public double Prepayment { get; set; }
		[DefaultValue(false)]
		public bool IsDownloaded { get; set; }


		/// <summary>
		/// Builds a sort key for each dispatch from the ticks of the parsed PromDate and PromTime,
		/// with Priority appended, and compares the keys with String.Compare. For real-world dates
		/// the tick strings have the same digit count, so text order follows time order. Example:
		/// equal date and time with priorities "1" and "2" puts the "1" dispatch first, but "10"
		/// sorts before "9". If obj is null or not a MobileDispatch, or either date fails to parse,
		/// it returns 0 and the two count as equal.
		/// </summary>
		public override int CompareTo(object obj)
        {
			try
            {
				MobileDispatch tmpDispatch = (MobileDispatch)obj;
				string szThisDateTime = this.PromDate + " " + this.PromTime;
				string szDispatchDateTime = tmpDispatch.PromDate + " " + tmpDispatch.PromTime;
				string szThis = DateTime.Parse(szThisDateTime).Ticks.ToString() + this.Priority;
				string szDispatch = DateTime.Parse(szDispatchDateTime).Ticks.ToString() + tmpDispatch.Priority;
				//0, If strA and strB are equal.
				//Less than zero, If strA is less than strB.
				//Greater than zero, If strA is greater than strB.
				return String.Compare(szThis, szDispatch);
            }
			catch
            {
				return 0;
            }
        }

		/// <summary>
		/// Plain data row: one tech's regular hours and overtime for this dispatch.
		/// </summary>
		[Serializable]
		public class TechInvoiceHourEntry
		{
			public string Tech { get; set; }
			public string Name { get; set; }
			public double Hours { get; set; }
			public double Overtime { get; set; }
		}
        /// <summary>
        /// String fields start as "" so their getters return empty text rather than null until
        /// something is assigned.
        /// </summary>
        protected string m_szUser = "";
		protected string m_szTechID = "";
		protected string m_szDispatch = "";
		protected string m_szCtr = "";
		protected bool m_bLocked;
		protected bool m_bMarkedToDelete;

		protected string m_szFirstName = "";
		protected string m_szLastName = "";
		protected string m_szAdd1 = "";
		protected string m_szAdd2 = "";
		protected string m_szCity = "";
		protected string m_szState = "";
		protected string m_szZip = "";

		protected string m_szBillingLocName = "";
		protected string m_szBillingAdd1 = "";
		protected string m_szBillingAdd2 = "";
		protected string m_szBillingCity = "";
		protected string m_szBillingState = "";
		protected string m_szBillingZip = "";
		protected string m_szBillingEmail = "";
        
		protected string m_szCalledInBy = "";
		protected string m_szLocationNotes = "";
		protected string m_szComplaint1 = "";
		protected string m_szComplaint2 = "";
		protected string m_szComplaint3 = "";
		protected string m_szComplaint4 = "";
		protected string m_szDispatchNotes = "";
		protected string m_szUnsentNotes = "";
		protected bool m_bComplete;
		protected string m_szUsageLbl = "";
		protected string m_szSigCap = "";
		protected bool m_bModified;

		protected string m_szDirections = "";
		protected string m_szContact1 = "";
		protected string m_szContact2 = "";
		protected string m_szContact3 = "";
		protected string m_szContact4 = "";
		protected string m_szContact5 = "";
		protected string m_szContact6 = "";
		protected string m_szPhone1 = "";
		protected string m_szPhone2 = "";
		protected string m_szPhone3 = "";
		protected string m_szPhone4 = "";
		protected string m_szPhone5 = "";
		protected string m_szPhone6 = "";
		protected string m_szEmail1 = "";
		protected string m_szEmail2 = "";
		protected string m_szEmail3 = "";
		protected string m_szEmail4 = "";
		protected string m_szEmail5 = "";
		protected string m_szEmail6 = "";
		protected string m_szPriority = "";
		protected int m_iPriorityColor;

		protected string m_szStatus = "";
		
		/// <summary>
		/// Every child list starts empty rather than null, so Add and the Find methods work until
		/// NullEmptyCollections runs.
		/// </summary>
		protected List<StatusEntry> m_listStatus = new List<StatusEntry>();
		protected StatusEntry m_objCurrentStatusEntry = null;

		[Obsolete]
		protected List<HistoryEntry> m_listHistory = new List<HistoryEntry>();
		[Obsolete]
		protected HistoryEntry m_objCurrentHistoryEntry = null;

		/// <summary>
		/// -1 is the starting value that HistoryBlock's DefaultValue refers to.
		/// </summary>
		protected int m_iHistoryBlock = -1;
		protected bool m_bHistoryMoreAvailable;
		protected List<HistoryItemModel> m_listHistoryNew = new List<HistoryItemModel>();
		protected HistoryItemModel m_objCurrentHistoryEntryNew = null;

		protected List<EquipmentEntry> m_listEquipment = new List<EquipmentEntry>();
		protected EquipmentEntry m_objCurrentEquipmentEntry = null;

		protected List<MobileQuote> m_listQuotes = new List<MobileQuote>();

		protected List<ServiceAgreementEntry> m_listServiceAgreements = new List<ServiceAgreementEntry>();
		protected ServiceAgreementEntry m_objCurrentServiceAgreementEntry = null;

		protected List<SubtasksEntry> m_listSubtasks = new List<SubtasksEntry>();
		
		protected List<AttachedDocumentEntry> m_listDocuments = new List<AttachedDocumentEntry>();
		protected AttachedDocumentEntry m_objCurrentAttachedDocumentEntry = null;

		protected double m_dblTotalLaborHours;
		protected double m_dblTotalOTHours;
		/// <summary>
		/// Backs TechInvoiceHours and is nulled by NullEmptyCollections when it is empty.
		/// </summary>
		protected List<TechInvoiceHourEntry> m_listTechInvoiceHours = new List<TechInvoiceHourEntry>();
	}
}
