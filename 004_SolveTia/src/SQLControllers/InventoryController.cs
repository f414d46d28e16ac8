/*
 * Saves, loads and searches inventory items in the Inven table through ADODB recordsets on the
 * shared Conn connection. Add and Update check that the part name is unique, write the main row
 * through WriteFields, and then replace the item's child records through WriteChildRecords, which
 * keys them by part name. Load and LoadByPartName read one row through Fill, which also loads the
 * child lists by ItemID. BuildList builds a keyword search that can join up to six flat-rate rows
 * per item; List runs it on the caller's thread, while ListAsync runs it on a new thread and
 * passes the result to a callback, with StopThread and ThreadStopped acting as a cooperative stop
 * flag. Paired converter methods map the table's type codes to enums and back.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using ADODB;
using SolveTia.Models;
using SolveTia.ESCBase;
using SolveTia.Controllers;
using SolveTia.Exceptions;
using static SolveTia.Models.InventoryItemModel;

namespace SolveTia.SQLControllers
{
	/// <summary>
	/// Static members handle single-record saves, loads and lookups. The instance fields carry the
	/// settings and result of one list search, so each search needs its own instance; List does
	/// this by creating a fresh controller.
	/// </summary>
	public class InventoryController : SQLControllerBase
	{
		/// <summary>
		/// Set by BuildList only when the whole result set has been read without a stop request; it
		/// stays null if the run was stopped or failed.
		/// </summary>
		protected List<Models.InventoryItemListModel> _list;

		/// <summary>
		/// Space-separated words. Each non-empty word becomes one OR group across six columns, and
		/// the groups are joined with AND, so every word must match in at least one column. It must
		/// not be null, because BuildList calls Split on it.
		/// </summary>
		protected string _searchFor;
		protected bool _partsOnly;
		protected bool _includeInactive;
		/// <summary>
		/// Zero leaves out the TOP clause. For example, 50 produces "SELECT TOP 50 ..." and the
		/// first 50 rows in Type, Part order are returned.
		/// </summary>
		protected int _maxRecords;

		/// <summary>
		/// Calls ProperString on fields before call Add to save inventory record
		/// </summary>
		/// <param name="model">InventoryItemModel</param>
		public static void AddWithDataCorrection(InventoryItemModel model)
		{
			// Description and Notes are normalized only on this path; Add and Update write
			// whatever text the model already holds.
			model.Description = ProperString.Process(model.Description, ProperString.ContentTypeEnum.ProperName);
			model.Notes = ProperString.Process(model.Notes, ProperString.ContentTypeEnum.GeneralText);
			// An empty PriceBook is filled from the configured default here. WriteFields would
			// otherwise store "All" for it.
			if (string.IsNullOrEmpty(model.PriceBook))
				model.PriceBook = ESCBase.ESCBase.Properties.InvPriceBook;
			Add(model);
		}

		/// <summary>
		/// Saves a new inventory record to the database.
		/// Throws an ESCExceptions.ESCRecordAlreadyExistsException if Item.Name already exists in the inventory table
		/// </summary>
		/// <param name="Item">InventoryItemModel</param>
		public static void Add(InventoryItemModel Item)
		{
			Recordset rs = new Recordset();
			// A forward-only, read-only cursor is enough because the query only needs to show
			// whether any row with this part name exists.
			rs.Open("SELECT * FROM Inven WHERE Part = '" + Conn.SQLStr(Item.Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
			if (!rs.EOF)
			{
				rs.Close();
				throw new SolveTia.Exceptions.ESCRecordAlreadyExistsException("The new part number specified already exists");
			}
			rs.Close();
			// The new GUID is written into the caller's model, so the caller can read the new
			// ItemID after Add returns.
			Item.ItemID = Guid.NewGuid().ToString();
			rs = new Recordset();
			// The query uses the GUID that was just made, so it returns no rows. It serves only to
			// open a static, optimistic cursor on Inven that AddNew can append a row to.
			rs.Open("SELECT * FROM Inven WHERE ItemID = '" + Conn.SQLStr(Item.ItemID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
			rs.AddNew();
			WriteFields(rs, Item);
			rs.Update();
			rs.Close();
			// Child records are written after the main row is saved and are keyed by m.Name, which
			// WriteFields has already trimmed and upper-cased.
			WriteChildRecords(Item);
		}

		/// <summary>
		/// Updates an existing inventory record
		/// Throws an ESCExceptions.ESCRecordNotFoundException if the item does not exist anymore.  
		/// Throws an ESCExceptions.ESCRecordAlreadyExistsException if a change in the inventory Part name already exists
		/// </summary>
		/// <param name="Item">InventoryItemModel</param>
		public static void Update(InventoryItemModel Item)
		{
			// if the name has changed, make sure there isn't another record with that name
			// if there is, throw an exception
			if (Item.Name != Item.OriginalName)
			{
				// Renaming the "SUB" item is refused. This check runs only when the name differs
				// from the one loaded, so other edits to SUB still go through.
				if (Item.OriginalName.Equals("SUB"))
					throw new ESCValidationException("You can't change the name of the 'SUB' item");
				Recordset rs = new Recordset();
				// This is the same existence test as in Add, run against the new name before any
				// data is changed.
				rs.Open("SELECT * FROM Inven WHERE Part = '" + Conn.SQLStr(Item.Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
				if (!rs.EOF)
				{
					rs.Close();
					throw new SolveTia.Exceptions.ESCRecordAlreadyExistsException("The new part number specified already exists");
				}
				rs.Close();
			}

			// get record
			Recordset rs2 = new Recordset();
			// The row is found by ItemID rather than by part name, so the lookup still works when
			// the name is being changed.
			rs2.Open("SELECT * FROM Inven WHERE ItemID = '" + Conn.SQLStr(Item.ItemID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
			if (!rs2.EOF)
			{
				// Edit, WriteFields and Update must run in this order; the fields are only written
				// back to the table when Update is called.
				rs2.Edit();
				WriteFields(rs2, Item);
				rs2.Update();
			}
			else
			{
				rs2.Close();
				throw new SolveTia.Exceptions.ESCRecordNotFoundException("Item not found");
			}

			rs2.Close();

			// change the part name related items if the name has changed
			if (Item.Name != Item.OriginalName) {
				// The old and new part names go to the Inven_ChangePart procedure only after the
				// main row has been saved under the new name. WriteChildRecords then rewrites the
				// child records under the new name.
				Conn.Execute("EXECUTE Inven_ChangePart '" + Conn.SQLStr(Item.OriginalName) + "', '" + Conn.SQLStr(Item.Name) + "'");
			}

			WriteChildRecords(Item);
		}

		/// <summary>
		/// Reorder quantities and alternate parts are deleted and then added again, so the model's
		/// lists replace whatever was stored, and an empty list clears them. Flat rate and assembly
		/// data go through each controller's Save. All child writes are keyed by part name, whereas
		/// Fill reads the child lists back by ItemID.
		/// </summary>
		private static void WriteChildRecords(InventoryItemModel m)
		{
			// reorder quantities, first delete then re-add
			InventoryQuantityController.Delete(m.Name);
			foreach (InventoryQuantityModel q in m.ReorderQuantities)
				InventoryQuantityController.Add(m.Name, q);

			// alternate parts, first delete then re-add
			InventoryAlternatePartController.Delete(m.Name);
			foreach (InventoryAlternatePartModel alt in m.AlternateParts)
				InventoryAlternatePartController.Add(m.Name, alt);

			// flat rate
			InventoryFlatRateBreakdownController.Save(m.Name, m.FlatRate);

			// assembly items
			InventoryAssemblyItemController.Save(m.Name, m.Assembly);
		}

		/// <summary>
		/// Populates an Recordset of inventory from a populated InventoryItemModel
		/// </summary>
		/// <param name="rs">Recordset</param>
		/// <param name="m">InventoryItemModel to save to database</param>
		private static void WriteFields(Recordset rs, InventoryItemModel m)
		{
			// names and model need to be upper case

			if (!string.IsNullOrEmpty(m.Name))
				m.Name = m.Name.Trim().ToUpper();
			// Name and Model are normalized in the caller's model itself, so after a save the
			// caller sees the trimmed, upper-case values.
			if (!string.IsNullOrEmpty(m.Model))
				m.Model = m.Model.Trim().ToUpper();

			Write(rs, "ItemID", m.ItemID);
			Write(rs, "Part", m.Name);
			Write(rs, "Desc", m.Description);
			// ShortDesc keeps the first 50 characters. For example, an 80-character description
			// stores characters 0 to 49. Description must not be null at this point.
			Write(rs, "ShortDesc", m.Description.Length > 50 ? m.Description.Substring(0, 50) : m.Description);
			// Enum values are turned into the table's codes; an ItemType with no mapping is
			// written as an empty string.
			Write(rs, "Type", ItemTypeFromEnum(m.ItemType));
			Write(rs, "Cat", m.Category);
			Write(rs, "SubCat", m.Subcategory);
			// Money values are held as decimal in the model but stored as double; Fill converts
			// them back through double.
			Write(rs, "AverageC", (double)m.AverageCost);
			Write(rs, "BPrice", (double)m.BasePrice);
			Write(rs, "LastPrice", (double)m.LastPrice);
			Write(rs, "CUnits", m.CostUnits);
			Write(rs, "BuySellR", m.BuySellRatio);
			Write(rs, "MarkupCode", m.MarkupCode);
			Write(rs, "PriceA", (double)m.PriceA);
			Write(rs, "PriceB", (double)m.PriceB);
			Write(rs, "PriceC", (double)m.PriceC);
			Write(rs, "RUnits", m.ResaleUnits);
			Write(rs, "CostDB", m.CostDebit);
			Write(rs, "CostCR", m.CostCredit);
			Write(rs, "SalesCR", m.SalesCredit);
			// An empty or null PriceBook is stored as "All".
			if (string.IsNullOrEmpty(m.PriceBook))
				Write(rs, "PriceBook", "All");
			else
				Write(rs, "PriceBook", m.PriceBook);
			Write(rs, "PartType", PartTypeFromEnum(m.PartType));
			Write(rs, "PostHist", m.PostToHistory);
			Write(rs, "Vendor", m.Vendor);
			Write(rs, "SalesType", SalesTypeFromEnum(m.SalesType));
			Write(rs, "Notes", m.Notes);
			Write(rs, "BillRate", (double)m.BillingRate);
			// Several columns hold the opposite of the model's flag: NonTaxable is !Taxable,
			// Inactive is !Active, and NoCommission is !CalculatesCommission. Fill inverts them
			// again when reading.
			Write(rs, "NonTaxable", !m.Taxable);
			Write(rs, "EPAType", m.UsageType);
			Write(rs, "FR", m.FlatRateSystemID);
			Write(rs, "EquipPost", m.PostToEquipment); // post to equipment
			Write(rs, "WAMonths", m.WarrantyMonths);
			Write(rs, "HistCode", m.HistoryCode);
			// Mfg is cut to the column's defined size, taken from the recordset's field metadata.
			// For example, with a size of 30, a 40-character value keeps its first 30 characters.
			Write(rs, "Mfg", m.Mfg.Length > rs.Fields["Mfg"].DefinedSize ? m.Mfg.Substring(0, rs.Fields["Mfg"].DefinedSize) : m.Mfg);
			// Model is upper-cased again here. It was already trimmed above when it was non-empty.
			Write(rs, "Model", m.Model.ToUpper());
			Write(rs, "BCost", (double)m.BaseCost);
			Write(rs, "Overhead", (double)m.OverheadPercent);
			Write(rs, "FRPLabor", (double)m.FlatRateLaborHours);
			Write(rs, "Inactive", !m.Active);
			Write(rs, "EqType", m.EquipmentType);
			Write(rs, "IsMarkup", m.IsMarkupCode);
			// SpiffMethod is stored as its integer value, and Fill casts that integer back to
			// SpiffMethodEnum.
			Write(rs, "SpiffMethod", (int)m.SpiffMethod);
			Write(rs, "SpiffValue", (double)m.SpiffValue);
			Write(rs, "NoCommission", !m.CalculatesCommission);
		}

		/// <summary>
		/// Loads an InventoryItemModel from the inventory table
		/// </summary>
		/// <param name="ItemID">The ItemID from the inventory database</param>
		/// <returns>InventoryItemModel</returns>
		public static InventoryItemModel Load(string ItemID)
		{
			// Returns null when no row has this ItemID; otherwise Fill builds the full model,
			// including its child lists.
			InventoryItemModel result = null;
			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM Inven WHERE ItemID = '" + Conn.SQLStr(ItemID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
			if (!rs.EOF)
				result = Fill(rs);
			rs.Close();
			return result;
		}

		/// <summary>
		/// Looks up an item by exact part name and returns null when there is no match. Add and
		/// Update refuse duplicate names, so at most the first row is read.
		/// </summary>
		public static InventoryItemModel LoadByPartName(string Part)
		{
			InventoryItemModel result = null;
			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM Inven WHERE Part = '" + Conn.SQLStr(Part) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
			if (!rs.EOF)
				result = Fill(rs);
			rs.Close();
			return result;
		}

		/// <summary>
		/// Reads the current row into a new model. OriginalName is set to the stored name so that
		/// Update can tell whether the part has been renamed. Each cast expects a non-null value of
		/// the stated type; a DBNull column would make the cast throw.
		/// </summary>
		private static InventoryItemModel Fill(Recordset rs)
		{
			InventoryItemModel m = new InventoryItemModel();
			m.ItemID = (string)rs.Fields["ItemID"].Value;
			m.Name = (string)rs.Fields["Part"].Value;
			m.OriginalName = (string)rs.Fields["Part"].Value;
			m.Description = (string)rs.Fields["Desc"].Value;
			m.ItemType = EnumFromItemType((string)rs.Fields["Type"].Value);
			m.Category = (string)rs.Fields["Cat"].Value;
			m.Subcategory = (string)rs.Fields["SubCat"].Value;
			m.AverageCost = (decimal)(double)rs.Fields["AverageC"].Value;
			m.BasePrice = (decimal)(double)rs.Fields["BPrice"].Value;
			m.LastPrice = (decimal)(double)rs.Fields["LastPrice"].Value;
			m.CostUnits = (string)rs.Fields["CUnits"].Value;
			m.BuySellRatio = (decimal)(double)rs.Fields["BuySellR"].Value;
			m.MarkupCode = (string)rs.Fields["MarkupCode"].Value;
			m.PriceA = (decimal)(double)rs.Fields["PriceA"].Value;
			m.PriceB = (decimal)(double)rs.Fields["PriceB"].Value;
			m.PriceC = (decimal)(double)rs.Fields["PriceC"].Value;
			m.ResaleUnits = (string)rs.Fields["RUnits"].Value;
			m.CostDebit = (string)rs.Fields["CostDB"].Value;
			m.CostCredit = (string)rs.Fields["CostCR"].Value;
			m.SalesCredit = (string)rs.Fields["SalesCR"].Value;
			m.PriceBook = (string)rs.Fields["PriceBook"].Value;
			m.PartType = EnumFromPartType((string)rs.Fields["PartType"].Value);
			// Yes/no columns come back as int, and any non-zero value means true.
			m.PostToHistory = (int)rs.Fields["PostHist"].Value != 0 ? true : false;
			m.Vendor = (string)rs.Fields["Vendor"].Value;
			m.SalesType = EnumFromSalesType((string)rs.Fields["SalesType"].Value);
			m.Notes = (string)rs.Fields["Notes"].Value;
			m.UsageType = (string)rs.Fields["EPAType"].Value;
			m.FlatRateSystemID = (string)rs.Fields["FR"].Value;
			m.HistoryCode = (string)rs.Fields["HistCode"].Value;
			m.Mfg = (string)rs.Fields["Mfg"].Value;
			m.Model = (string)rs.Fields["Model"].Value;
			m.EquipmentType = (string)rs.Fields["EqType"].Value;
			m.BillingRate = (decimal)(double)rs.Fields["BillRate"].Value;
			m.BaseCost = (decimal)(double)rs.Fields["BCost"].Value;
			m.OverheadPercent = (decimal)(double)rs.Fields["Overhead"].Value;
			m.FlatRateLaborHours = (decimal)(double)rs.Fields["FRPLabor"].Value;
			m.SpiffValue = (decimal)(double)rs.Fields["SpiffValue"].Value;
			// Inactive and NonTaxable are inverted to give Active and Taxable.
			m.Active = (int)rs.Fields["Inactive"].Value != 0 ? false : true;
			m.Taxable = (int)rs.Fields["NonTaxable"].Value != 0 ? false : true;
			m.PostToEquipment = (int)rs.Fields["EquipPost"].Value != 0 ? true : false;
			// WAMonths is read as a double and truncated. For example, 12.0 becomes 12 and 2.9
			// becomes 2.
			m.WarrantyMonths = (int)(double)rs.Fields["WAMonths"].Value;
			// IsMarkup and NoCommission are read as Int16, whereas the other flags are read as
			// int.
			m.IsMarkupCode = (System.Int16)rs.Fields["IsMarkup"].Value != 0 ? true : false;
			m.SpiffMethod = (InventoryItemModel.SpiffMethodEnum)(int)rs.Fields["SpiffMethod"].Value;
			m.CalculatesCommission = (System.Int16)rs.Fields["NoCommission"].Value != 0 ? false : true;
			// Child lists are loaded by ItemID, while WriteChildRecords saves them by part name.
			m.ReorderQuantities = InventoryQuantityController.ListReorderQuantities(m.ItemID);
			m.QuantitiesInStock = InventoryQuantityController.ListQuantitiesInStock(m.ItemID);
			m.AlternateParts = InventoryAlternatePartController.List(m.ItemID);
			m.FlatRate = InventoryFlatRateBreakdownController.List(m.ItemID);
			m.Assembly = SQLControllers.InventoryAssemblyItemController.List(m.ItemID);
			return m;
		}

		/// <summary>
		/// Carries the finished list to the callback that was given to ListAsync.
		/// </summary>
		public class ListResults : EventArgs
		{
			public List<InventoryItemListModel> ItemsList { get; set; }
		}

		/// <summary>
		/// Null when the search is started through List, so no callback is made in that case.
		/// </summary>
		protected Action<ListResults> _listResultsAction = null;
		/// <summary>
		/// ListAsync sets this value; BuildList sleeps for it before running the query.
		/// </summary>
		protected int _initialDelayMilliseconds = 0;
		/// <summary>
		/// When false, the FRP joins and columns are left out of the query, and each item's
		/// FlatRateList stays as the model creates it.
		/// </summary>
		protected bool _includeFlatRate = true;

		/// <summary>
		/// Starts process to build a list of inventory items and calls 
		/// result function when complete.  Use StopThread to stop thread
		/// part way through if needed.
		/// </summary>
		/// <param name="listResults">Result function to call</param>
		/// <param name="searchFor">Search terms separated by spaces</param>
		/// <param name="partsOnly">List only parts</param>
		/// <param name="includeInactive">Include inactive parts</param>
		/// <param name="includeFlatRate">Include flat rate data</param>
		/// <param name="maxRecords">Max records to return; 0 to disable</param>
		/// <param name="initialDelayMilliseconds">Initial delay in milliseconds</param> 
		public void ListAsync(Action<ListResults> listResults,
			string searchFor, bool partsOnly, bool includeInactive, bool includeFlatRate,
			int maxRecords, int initialDelayMilliseconds)
		{
			// Settings are stored in instance fields that BuildList reads on the new thread.
			// Calling this again on the same instance while a search is running overwrites them.
			_searchFor = searchFor;
			_includeInactive = includeInactive;
			_maxRecords = maxRecords;
			_partsOnly = partsOnly;
			_initialDelayMilliseconds = initialDelayMilliseconds;
			_includeFlatRate = includeFlatRate;
			_listResultsAction = listResults;
			// The callback runs on this worker thread, not on the caller's thread. An exception
			// from BuildList is rethrown on the worker thread after ThreadStopped has been set.
			var t = new System.Threading.Thread(BuildList);
			t.Start();
		}

		/// <summary>
		/// Gets a list of inventory items
		/// </summary>
		/// <param name="searchFor">Terms to search for in the Part name, Mfg, Model, categories or ShortDesc</param>
		/// <param name="partsOnly">List only parts if true</param>
		/// <param name="includeInactive">Include inactive parts</param>
		/// <param name="includeFlatRate">Include flat rate data</param>
		/// <param name="maxRecords">Max records to be returned; 0 to disable</param>
		/// <returns>List of matching inventory item descriptions and part names</returns>
		public static List<InventoryItemListModel> List(string searchFor, bool partsOnly,
			bool includeInactive, bool includeFlatRate, int  maxRecords)
		{
			// setup and call the list building function
			InventoryController c = new InventoryController();
			// A fresh instance per call keeps this search apart from any asynchronous search. No
			// delay is set, so it stays at 0.
			c._searchFor = searchFor;
			c._includeInactive = includeInactive;
			c._maxRecords = maxRecords;
			c._partsOnly = partsOnly;
			c._includeFlatRate = includeFlatRate;
			// BuildList runs on the caller's thread here. With no callback set, the result is read
			// from _list afterwards.
			c.BuildList();

			// get the list
			return c._list;
		}

		/// <summary>
		/// StopThread sets this flag. BuildList checks it only before the query starts and again
		/// after every row has been read, never while rows are being read.
		/// </summary>
		private bool _stopThread = false;
		/// <summary>
		/// True if the thread has completed making the list
		/// </summary>
		public bool ThreadStopped { get; set; }

		/// <summary>
		/// Tells a thread building the list to stop
		/// </summary>
		public void StopThread()
		{
			// The flag is never cleared, so once it is set, a later BuildList on this instance
			// returns with no result.
			_stopThread = true;
		}

		/// <summary>
		/// List inventory items and loads it into _list.
		/// If _stopThread is set to true, no result is delivered.
		/// ThreadStopped changes to true on end of execution, stopped, or error.
		/// </summary>
		public void BuildList()
		{
			// ThreadStopped is set to true again on every way out of BuildList, so callers can
			// poll it to see when the run has ended.
			ThreadStopped = false;  // initially false
			if (_initialDelayMilliseconds != 0)
				System.Threading.Thread.Sleep(_initialDelayMilliseconds);  // optional startup delay

			// if thread stopped before starting list, kick out
			if (_stopThread)
			{
				ThreadStopped = true;
				return;
			}

			List<InventoryItemListModel> list = new List<InventoryItemListModel>();
			List<string> wheres = new List<string>();
			// create where statements for each word in the search value
			string[] searchItems = _searchFor.Split(' ');
			string trimmed;
			foreach (string s in searchItems)
			{
				trimmed = s.Trim();
				if (!string.IsNullOrEmpty(s))
					wheres.Add("([Inven].Part LIKE '%" 
						+ Conn.SQLStr(trimmed) + "%' OR [Mfg] LIKE '%"
						+ Conn.SQLStr(trimmed) + "%' OR [Model] LIKE '%"
						+ Conn.SQLStr(trimmed) + "%' OR [Cat] LIKE '%"
						+ Conn.SQLStr(trimmed) + "%' OR [SubCat] LIKE '%"
						+ Conn.SQLStr(trimmed) + "%' OR [ShortDesc] LIKE '%"
						+ Conn.SQLStr(trimmed) + "%')");
			}
			// "I" is the code that EnumFromItemType maps to ItemTypeEnum.Inventory.
			if (_partsOnly)
				wheres.Add("[Type] = 'I'");
			if (!_includeInactive)
				wheres.Add("[Inactive] = 0");

			// pull the items from the database
			StringBuilder sql = new StringBuilder();
			sql.Append("SELECT ");
			// For example, _maxRecords = 25 produces "SELECT TOP 25 Inven.Part, ...".
			if (_maxRecords != 0)
			{
				sql.Append("TOP " + _maxRecords.ToString() + " ");
			}
			sql.Append("Inven.Part, [Desc], PriceA, PriceB, PriceC, BillRate, Mfg, [Model], ItemID, [Cat], [SubCat], Inactive, [Type], NonTaxable, BillRate, EPAType, SalesType, PartType");
			if (_includeFlatRate)
			{
				sql.Append(", FRP1.RepType AS RepType1, FRP1.Material AS Material1, FRP1.Labor AS Labor1, FRP1.Tax AS Tax1, FRP1.Trip AS Trip1, FRP1.MatlAddr AS MatlAdder1, FRP1.Total AS Total1, " +
					"FRP2.RepType AS RepType2, FRP2.Material AS Material2, FRP2.Labor AS Labor2, FRP2.Tax AS Tax2, FRP2.Trip AS Trip2, FRP2.MatlAddr AS MatlAdder2, FRP2.Total AS Total2, " +
					"FRP3.RepType AS RepType3, FRP3.Material AS Material3, FRP3.Labor AS Labor3, FRP3.Tax AS Tax3, FRP3.Trip AS Trip3, FRP3.MatlAddr AS MatlAdder3, FRP3.Total AS Total3, " +
					"FRP4.RepType AS RepType4, FRP4.Material AS Material4, FRP4.Labor AS Labor4, FRP4.Tax AS Tax4, FRP4.Trip AS Trip4, FRP4.MatlAddr AS MatlAdder4, FRP4.Total AS Total4, " +
					"FRP5.RepType AS RepType5, FRP5.Material AS Material5, FRP5.Labor AS Labor5, FRP5.Tax AS Tax5, FRP5.Trip AS Trip5, FRP5.MatlAddr AS MatlAdder5, FRP5.Total AS Total5, " +
					"FRP6.RepType AS RepType6, FRP6.Material AS Material6, FRP6.Labor AS Labor6, FRP6.Tax AS Tax6, FRP6.Trip AS Trip6, FRP6.MatlAddr AS MatlAdder6, FRP6.Total AS Total6");
			}
			// The query tells the server to use the index named SearchList on Inven.
			sql.Append(" FROM [Inven] WITH (INDEX (SearchList)) ");
			if (_includeFlatRate)
			{
				// FRP rows whose Count is 0 to 5 are joined as FRP1 to FRP6, giving up to six
				// flat-rate slots per item in one row. LEFT JOIN keeps items that have no flat
				// rate, with nulls in those slots.
				sql.Append("LEFT JOIN (SELECT * FROM FRP WHERE [Count] = 0) AS FRP1 ON Inven.Part = FRP1.Part " +
				"LEFT JOIN (SELECT * FROM FRP WHERE [Count] = 1) AS FRP2 ON Inven.Part = FRP2.Part " +
				"LEFT JOIN (SELECT * FROM FRP WHERE [Count] = 2) AS FRP3 ON Inven.Part = FRP3.Part " +
				"LEFT JOIN (SELECT * FROM FRP WHERE [Count] = 3) AS FRP4 ON Inven.Part = FRP4.Part " +
				"LEFT JOIN (SELECT * FROM FRP WHERE [Count] = 4) AS FRP5 ON Inven.Part = FRP5.Part " +
				"LEFT JOIN (SELECT * FROM FRP WHERE [Count] = 5) AS FRP6 ON Inven.Part = FRP6.Part");
			}
			// All conditions are joined with AND. For example, searching "valve" with partsOnly
			// set and inactive items excluded gives WHERE (Part/Mfg/Model/Cat/SubCat/ShortDesc
			// LIKE '%valve%') AND [Type] = 'I' AND [Inactive] = 0.
			if (wheres.Count != 0) 
			{
				sql.Append(" WHERE ");
				int count = 0;
				foreach (string w in wheres)
				{
					if (count != 0)
						sql.Append(" AND ");
					sql.Append(w);
					count++;
				}
			}
			// Rows are ordered by type code first, then by part name.
			sql.Append(" ORDER BY [Type], Inven.Part");
			Recordset rs = new Recordset();
			rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

			{

				try
				{
					while (!rs.EOF)
					{
						// The price columns depend on the item type: Inventory items take PriceA,
						// PriceB and PriceC, while every other type uses BillRate for all three
						// prices.
						InventoryItemListModel iclm = new InventoryItemListModel
						{
							ItemID = (string)rs.Fields["ItemID"].Value,
							Name = (string)rs.Fields["Part"].Value,
							ItemType = EnumFromItemType((string)rs.Fields["Type"].Value),
							Description = (string)rs.Fields["Desc"].Value,
							Price = EnumFromItemType((string)rs.Fields["Type"].Value) == InventoryItemModel.ItemTypeEnum.Inventory ? (decimal)(double)rs.Fields["PriceA"].Value : (decimal)(double)rs.Fields["BillRate"].Value,
							PriceB = EnumFromItemType((string)rs.Fields["Type"].Value) == InventoryItemModel.ItemTypeEnum.Inventory ? (decimal)(double)rs.Fields["PriceB"].Value : (decimal)(double)rs.Fields["BillRate"].Value,
							PriceC = EnumFromItemType((string)rs.Fields["Type"].Value) == InventoryItemModel.ItemTypeEnum.Inventory ? (decimal)(double)rs.Fields["PriceC"].Value : (decimal)(double)rs.Fields["BillRate"].Value,
							Mfg = (string)rs.Fields["Mfg"].Value,
							Model = (string)rs.Fields["Model"].Value,
							Category = (string)rs.Fields["Cat"].Value,
							SubCategory = (string)rs.Fields["SubCat"].Value,
							Active = (int)rs.Fields["Inactive"].Value != 0 ? false : true,
							Taxable = (int)rs.Fields["NonTaxable"].Value != 0 ? false : true,
							BillRate = (decimal)(double)rs.Fields["BillRate"].Value,
							UsageType = (string)rs.Fields["EPAType"].Value,
							SalesType = InventoryController.EnumFromSalesType((string)rs.Fields["SalesType"].Value),
							PartType = InventoryController.EnumFromPartType((string)rs.Fields["PartType"].Value)
						};

						if (_includeFlatRate)
						{
							// i runs from 1 to 6 to match the FRP1 to FRP6 aliases. A null RepType
							// means no FRP row was joined for that slot, so the slot is skipped
							// and the remaining slots keep their order.
							for (int i = 1; i < 7; i++)
							{
								string fieldReptype = "RepType" + i;
								if (rs.Fields[fieldReptype].Value != System.DBNull.Value)
								{
									InventoryFlatRateBreakdownModel f = new InventoryFlatRateBreakdownModel
									{
										RepairType = (string)rs.Fields[fieldReptype].Value,
										Material = (decimal)(double)rs.Fields["Material" + i].Value,
										Labor = (decimal)(double)rs.Fields["Labor" + i].Value,
										Tax = (decimal)(double)rs.Fields["Tax" + i].Value,
										Trip = (decimal)(double)rs.Fields["Trip" + i].Value,
										MaterialAdder = (decimal)(double)rs.Fields["MatlAdder" + i].Value
									};
									iclm.FlatRateList.Add(f);
								}
							}
						}

						list.Add(iclm);
						rs.MoveNext();
					}
					// The stop flag is checked only after all rows are read. If it is set, the
					// list is discarded, and _list and the callback are left untouched.
					rs.Close();
					// kick out if thread was stopped during the run
					if (_stopThread)
					{
						ThreadStopped = true;
						return;
					}

					// _list is assigned before the callback runs, so the callback can also read it
					// through the controller.
					_list = list;
					if (_listResultsAction != null)
						_listResultsAction?.Invoke(new ListResults { ItemsList = list });

					ThreadStopped = true;

				}
				catch (Exception ex) { rs.Close(); ThreadStopped = true; throw ex; }
			}
		}

		/// <summary>
		/// Unknown codes, including null, give None. ItemTypeFromEnum reverses this mapping and
		/// turns None into an empty string.
		/// </summary>
		public static ItemTypeEnum EnumFromItemType(string type)
		{
			ItemTypeEnum result = ItemTypeEnum.None;
			switch (type)
			{
				case "I": result = ItemTypeEnum.Inventory; break;
				case "P": result = ItemTypeEnum.History; break;
				case "B": result = ItemTypeEnum.Billing; break;
			}
			return result;
		}

		public static string ItemTypeFromEnum(ItemTypeEnum type)
		{
			string result = "";
			switch (type)
			{
				case ItemTypeEnum.Inventory: result = "I"; break;
				case ItemTypeEnum.History: result = "P"; break;
				case ItemTypeEnum.Billing: result = "B"; break;
			}
			return result;
		}

		/// <summary>
		/// Part types are stored as whole words, and any other value reads as None.
		/// PartTypeFromEnum writes None as an empty string.
		/// </summary>
		public static PartTypeEnum EnumFromPartType(string type)
		{
			PartTypeEnum result = PartTypeEnum.None;
			switch (type)
			{
				case "Stock": result = PartTypeEnum.Stock; break;
				case "Serial": result = PartTypeEnum.Serial; break;
				case "Assembly": result = PartTypeEnum.Assembly; break;
				default: result = PartTypeEnum.None; break;
			}
			return result;
		}

		public static string PartTypeFromEnum(PartTypeEnum type)
		{
			string result = "";
			switch (type)
			{
				case PartTypeEnum.Stock: result = "Stock"; break;
				case PartTypeEnum.Serial: result = "Serial"; break;
				case PartTypeEnum.Assembly: result = "Assembly"; break;
				default: result = ""; break;
			}
			return result;
		}

		/// <summary>
		/// Sales types are single letters, and unknown letters read as None. SalesTypeFromEnum
		/// below uses the same letters in reverse.
		/// </summary>
		public static SalesTypeEnum EnumFromSalesType(string type)
		{
			SalesTypeEnum result = SalesTypeEnum.None;
			switch (type)
			{
				case "M": result = SalesTypeEnum.Material; break;
				case "L": result = SalesTypeEnum.Labor; break;
				case "H": result = SalesTypeEnum.Helper; break;
				case "O": result = SalesTypeEnum.Other; break;
				case "C": result = SalesTypeEnum.Contract; break;
				case "D": result = SalesTypeEnum.Discount; break;
				case "E": result = SalesTypeEnum.Equipment; break;
				case "A": result = SalesTypeEnum.Agreement; break;
				default: result = SalesTypeEnum.None; break;
			}
			return result;
		}

		public static string SalesTypeFromEnum(SalesTypeEnum type)
		{
			string result = "";
			switch (type)
			{
				case SalesTypeEnum.Material: result = "M"; break;
				case SalesTypeEnum.Labor: result = "L"; break;
				case SalesTypeEnum.Helper: result = "H"; break;
				case SalesTypeEnum.Other: result = "O"; break;
				case SalesTypeEnum.Contract: result = "C"; break;
				case SalesTypeEnum.Discount: result = "D"; break;
				case SalesTypeEnum.Equipment: result = "E"; break;
				case SalesTypeEnum.Agreement: result = "A"; break;
				default: result = ""; break;
			}
			return result;
		}

		/// <summary>
		/// Searches for a vendor part number from VenParts in the inventory then
		/// searches the Inven table for a matching part.  Returns a populated
		/// InventoryItemListModel if a match is found.
		/// </summary>
		/// <param name="searchFor">Vendor part number</param>
		/// <returns>InventoryItemListModel if match found, otherwise null</returns>
		public static InventoryItemListModel SearchInventoryListItemByVendorPart(string searchFor)
		{
			// get the part name with the vendor part number passed
			string partName = PartFromVendorPart(searchFor);
			// An empty string from PartFromVendorPart means that no VenParts row matched, so null
			// is returned.
			if (!string.IsNullOrEmpty(partName))
			{
				// This can still return null when the matching part is inactive or no longer
				// exists in Inven.
				return SearchInventoryListItem(partName);
			}
			return null;
		}

		/// <summary>
		/// Gets an InventoryItemListModel for a specific exact match Part name.
		/// </summary>
		/// <param name="searchFor">Exact Part name to search for</param>
		/// <returns>Exact match or null</returns>
		public static InventoryItemListModel SearchInventoryListItem(string searchFor)
		{
			// Builds the same row shape as BuildList with flat rate always included, but only for
			// active items whose part name matches exactly.
			InventoryItemListModel result = null;


			// pull the items from the database
			StringBuilder sql = new StringBuilder();
			sql.Append("SELECT Inven.Part, [Desc], PriceA, PriceB, PriceC, BillRate, Mfg, [Model], " +
				"ItemID, [Cat], [SubCat], Inactive, [Type], NonTaxable, BillRate, EPAType, SalesType, PartType");
			sql.Append(", FRP1.RepType AS RepType1, FRP1.Material AS Material1, FRP1.Labor AS Labor1, FRP1.Tax AS Tax1, FRP1.Trip AS Trip1, FRP1.MatlAddr AS MatlAdder1, FRP1.Total AS Total1, " +
					"FRP2.RepType AS RepType2, FRP2.Material AS Material2, FRP2.Labor AS Labor2, FRP2.Tax AS Tax2, FRP2.Trip AS Trip2, FRP2.MatlAddr AS MatlAdder2, FRP2.Total AS Total2, " +
					"FRP3.RepType AS RepType3, FRP3.Material AS Material3, FRP3.Labor AS Labor3, FRP3.Tax AS Tax3, FRP3.Trip AS Trip3, FRP3.MatlAddr AS MatlAdder3, FRP3.Total AS Total3, " +
					"FRP4.RepType AS RepType4, FRP4.Material AS Material4, FRP4.Labor AS Labor4, FRP4.Tax AS Tax4, FRP4.Trip AS Trip4, FRP4.MatlAddr AS MatlAdder4, FRP4.Total AS Total4, " +
					"FRP5.RepType AS RepType5, FRP5.Material AS Material5, FRP5.Labor AS Labor5, FRP5.Tax AS Tax5, FRP5.Trip AS Trip5, FRP5.MatlAddr AS MatlAdder5, FRP5.Total AS Total5, " +
					"FRP6.RepType AS RepType6, FRP6.Material AS Material6, FRP6.Labor AS Labor6, FRP6.Tax AS Tax6, FRP6.Trip AS Trip6, FRP6.MatlAddr AS MatlAdder6, FRP6.Total AS Total6");
			sql.Append(" FROM [Inven] WITH (INDEX (SearchList)) ");
			sql.Append("LEFT JOIN (SELECT * FROM FRP WHERE [Count] = 0) AS FRP1 ON Inven.Part = FRP1.Part " +
			"LEFT JOIN (SELECT * FROM FRP WHERE [Count] = 1) AS FRP2 ON Inven.Part = FRP2.Part " +
			"LEFT JOIN (SELECT * FROM FRP WHERE [Count] = 2) AS FRP3 ON Inven.Part = FRP3.Part " +
			"LEFT JOIN (SELECT * FROM FRP WHERE [Count] = 3) AS FRP4 ON Inven.Part = FRP4.Part " +
			"LEFT JOIN (SELECT * FROM FRP WHERE [Count] = 4) AS FRP5 ON Inven.Part = FRP5.Part " +
			"LEFT JOIN (SELECT * FROM FRP WHERE [Count] = 5) AS FRP6 ON Inven.Part = FRP6.Part ");
			sql.Append("WHERE [Inactive] = 0" +
				" AND Inven.Part = '");
			sql.Append(Conn.SQLStr(searchFor));
			sql.Append("'");
			Recordset rs = new Recordset();
			rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
			// Only the first row is read, and null is returned when nothing matches.
			if (!rs.EOF)
			{
				InventoryItemListModel iclm = new InventoryItemListModel
				{
					ItemID = (string)rs.Fields["ItemID"].Value,
					Name = (string)rs.Fields["Part"].Value,
					ItemType = EnumFromItemType((string)rs.Fields["Type"].Value),
					Description = (string)rs.Fields["Desc"].Value,
					Price = EnumFromItemType((string)rs.Fields["Type"].Value) == InventoryItemModel.ItemTypeEnum.Inventory ? (decimal)(double)rs.Fields["PriceA"].Value : (decimal)(double)rs.Fields["BillRate"].Value,
					PriceB = EnumFromItemType((string)rs.Fields["Type"].Value) == InventoryItemModel.ItemTypeEnum.Inventory ? (decimal)(double)rs.Fields["PriceB"].Value : (decimal)(double)rs.Fields["BillRate"].Value,
					PriceC = EnumFromItemType((string)rs.Fields["Type"].Value) == InventoryItemModel.ItemTypeEnum.Inventory ? (decimal)(double)rs.Fields["PriceC"].Value : (decimal)(double)rs.Fields["BillRate"].Value,
					Mfg = (string)rs.Fields["Mfg"].Value,
					Model = (string)rs.Fields["Model"].Value,
					Category = (string)rs.Fields["Cat"].Value,
					SubCategory = (string)rs.Fields["SubCat"].Value,
					Active = (int)rs.Fields["Inactive"].Value != 0 ? false : true,
					Taxable = (int)rs.Fields["NonTaxable"].Value != 0 ? false : true,
					BillRate = (decimal)(double)rs.Fields["BillRate"].Value,
					UsageType = (string)rs.Fields["EPAType"].Value,
					SalesType = InventoryController.EnumFromSalesType((string)rs.Fields["SalesType"].Value),
					PartType = InventoryController.EnumFromPartType((string)rs.Fields["PartType"].Value)
				};

				result = iclm;

				// The six flat-rate slots are filled in the same way as in BuildList, skipping
				// slots with a null RepType.
				for (int i = 1; i < 7; i++)
				{
					string fieldReptype = "RepType" + i;
					if (rs.Fields[fieldReptype].Value != System.DBNull.Value)
					{
						InventoryFlatRateBreakdownModel f = new InventoryFlatRateBreakdownModel
						{
							RepairType = (string)rs.Fields[fieldReptype].Value,
							Material = (decimal)(double)rs.Fields["Material" + i].Value,
							Labor = (decimal)(double)rs.Fields["Labor" + i].Value,
							Tax = (decimal)(double)rs.Fields["Tax" + i].Value,
							Trip = (decimal)(double)rs.Fields["Trip" + i].Value,
							MaterialAdder = (decimal)(double)rs.Fields["MatlAdder" + i].Value
						};
						result.FlatRateList.Add(f);
					}
				}
			}

			rs.Close();

			return result;
		}

		/// <summary>
		/// Returns the Part of the first VenParts row whose VenPart matches exactly, or an empty
		/// string when there is none.
		/// </summary>
		public static string PartFromVendorPart(string searchFor)
		{
			// pull the items from the database
			string result = "";
			StringBuilder sql = new StringBuilder();
			sql.Append("SELECT [Part] FROM [VenParts] WHERE [VenPart] = '");
			sql.Append(Conn.SQLStr(searchFor));
			sql.Append("'");
			Recordset rs = new Recordset();
			rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
			// A forward-only cursor starts on the first row, so a vendor number listed more than
			// once resolves to whichever row the server returns first.
			if (!rs.EOF)
				result = (string)rs.Fields["Part"].Value;
			rs.Close();

			return result;
		}


	}
}
