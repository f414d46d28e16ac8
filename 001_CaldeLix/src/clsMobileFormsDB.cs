/*
 * Keeps two XML-backed record stores built on clsMobileDB: form definitions in Forms.xml and
 * inventory parts in Inventory.xml. There is also a small value class for flat-rate repair
 * pricing. Each store's properties read or write a named child element through the base
 * Item/SetItem helpers, so a positioning call (Find, or Fill for inventory) must first point
 * m_objCurrentNode at a record. Inventory records arrive as "[*]"-delimited strings in
 * CreateInventoryRecord, are split by fixed field index, and are appended through Add. Fill
 * rebuilds a DataTable of search hits, and Find positions on one part, checking a queue of up to
 * 50 recently found nodes before scanning the whole document.
 */
using System;
using System.Linq;
using System.Xml;
using System.Xml.Linq;
using System.Windows;
using System.Data;
using System.Windows.Controls;
using SolveTia;

namespace CaldeLix
{
    /// <summary>
    /// Form records live under a "Forms" root, each as a "Form" element with one child element per
    /// field, written by AddForm or AddFormByXMLNode and read back through the properties below.
    /// </summary>
    public class clsMobileFormsDB : clsMobileDB
    {
        public clsMobileFormsDB()
        {
            // The relative path resolves against the process's current working directory, not
            // against the executable's folder.
            m_szFilename = @".\Forms.xml";
            m_szXMLRootItemName = "Forms";
        }

        /// <summary>
        /// Each property maps to the child element of the same quoted name under the current node,
        /// so these names must stay identical to the ones the two Add methods write.
        /// </summary>
        public int FormType
        {
            get { return ItemInteger("FormType"); }
            set { SetItemInteger(value, "FormType"); }
        }
        public string FormName
        {
            get { return Item("FormName"); }
            set { SetItem(value, "FormName"); }
        }
        public int InvType
        {
            get { return ItemInteger("InvType"); }
            set { SetItemInteger(value, "InvType"); }
        }
        public string MemoText
        {
            get { return Item("MemoText"); }
            set { SetItem(value, "MemoText"); }
        }
        /// <summary>
        /// The element is named "Default", not "Def"; AddForm stores it as "T" or "F".
        /// </summary>
        public bool Def
        {
            get { return ItemBoolean("Default"); }
            set { SetItemBoolean(value, "Default"); }
        }
        public int Version
        {
            get { return ItemInteger("Version"); }
            set { SetItemInteger(value, "Version"); }
        }
        public int Priority
        {
            get { return ItemInteger("Priority"); }
            set { SetItemInteger(value, "Priority"); }
        }
        public bool Inactive
        {
            get { return ItemBoolean("Inactive"); }
            set { SetItemBoolean(value, "Inactive"); }
        }
        public bool PackList
        {
            get { return ItemBoolean("PackList"); }
            set { SetItemBoolean(value, "PackList"); }
        }
        public bool DispatchPostInv
        {
            get { return ItemBoolean("DispatchPostInv"); }
            set { SetItemBoolean(value, "DispatchPostInv"); }
        }
        public string Batch
        {
            get { return Item("Batch"); }
            set { SetItem(value, "Batch"); }
        }
        public string TotalDesc
        {
            get { return Item("TotalDesc"); }
            set { SetItem(value, "TotalDesc"); }
        }
        public string EmailAddress
        {
            get { return Item("EmailAddress"); }
            set { SetItem(value, "EmailAddress"); }
        }
        public string Contact
        {
            get { return Item("Contact"); }
            set { SetItem(value, "Contact"); }
        }
        public string InvData
        {
            get { return Item("InvData"); }
            set { SetItem(value, "InvData"); }
        }

        /// <summary>
        /// Scans the children of the document's first child in order and stops on the first whose
        /// FormName equals the trimmed argument, leaving m_objCurrentNode on it so the properties
        /// read that form. Only the argument is trimmed, and the comparison is case-sensitive. When
        /// nothing matches, m_objCurrentNode stays on the last node scanned rather than being
        /// cleared. A null szFormName throws from Trim.
        /// </summary>
        public bool Find(string szFormName)
        {
            foreach (XmlNode node in m_objXMLDocument.FirstChild.ChildNodes)
            {
                m_objCurrentNode = node;
                if (Item("FormName") == szFormName.Trim())
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Adds a form given an XElement of type Form
        /// </summary>
        /// <param name="nodeForm"></param>
        /// <returns></returns>
        public bool AddFormByXMLNode(XElement nodeForm)
        {
            // Cleared first so a caller that checks m_szErrorDescription after a true return sees
            // no message left from an earlier call.
            m_szErrorDescription = "";
            try
            {
                // On an empty document the root element is created and appended on the first add,
                // so it exists even if building the form then fails.
                XmlNode root = m_objXMLDocument[m_szXMLRootItemName];
                if (root == null)
                {
                    root = m_objXMLDocument.CreateNode(XmlNodeType.Element, m_szXMLRootItemName, "");
                    m_objXMLDocument.AppendChild(root);
                }

                // The Form element is filled while still detached and is appended to the root only
                // at the end, so an exception part-way leaves no half-built form in the document.
                XmlNode rootPart = m_objXMLDocument.CreateNode(XmlNodeType.Element, "Form", "");

                // Element returns null when the source has no child of that name; what gets stored
                // then is up to clsXML.XElementToString. Values are copied as text, so booleans
                // keep whatever spelling the source uses.
                AddNode(rootPart, "FormType", clsXML.XElementToString(nodeForm.Element("FormType")));
                AddNode(rootPart, "FormName", clsXML.XElementToString(nodeForm.Element("FormName")));
                AddNode(rootPart, "InvType", clsXML.XElementToString(nodeForm.Element("InvType")));
                AddNode(rootPart, "MemoText", clsXML.XElementToString(nodeForm.Element("MemoText")));
                AddNode(rootPart, "Default", clsXML.XElementToString(nodeForm.Element("Default")));
                AddNode(rootPart, "Version", clsXML.XElementToString(nodeForm.Element("Version")));
                AddNode(rootPart, "Priority", clsXML.XElementToString(nodeForm.Element("Priority")));
                AddNode(rootPart, "Inactive", clsXML.XElementToString(nodeForm.Element("Inactive")));
                AddNode(rootPart, "PackList", clsXML.XElementToString(nodeForm.Element("PackList")));
                AddNode(rootPart, "DispatchPostInv", clsXML.XElementToString(nodeForm.Element("DispatchPostInv")));
                AddNode(rootPart, "Batch", clsXML.XElementToString(nodeForm.Element("Batch")));
                AddNode(rootPart, "TotalDesc", clsXML.XElementToString(nodeForm.Element("TotalDesc")));
                AddNode(rootPart, "EmailAddress", clsXML.XElementToString(nodeForm.Element("EmailAddress")));
                AddNode(rootPart, "Contact", clsXML.XElementToString(nodeForm.Element("Contact")));
                AddNode(rootPart, "InvData", clsXML.XElementToString(nodeForm.Element("InvData")));
                root.AppendChild(rootPart);
            }
            catch (Exception ex)
            {
                m_szErrorDescription = ex.Message;
                return false;
            }
            return true;
        }

        /// <summary>
        /// Builds the same Form layout as AddFormByXMLNode from typed arguments: integers are
        /// written with ToString, and booleans become "T" or "F".
        /// </summary>
        public bool AddForm(int iFormType, string szFormName, int iInvType, string szMemoText, bool bDefault, int iVersion, int iPriority, bool bInactive, bool bPackList, bool bDispatchPostInv,
            string szBatch, string szTotalDesc, string szEmailAddress, string szContact, string szInvData)
        {
            m_szErrorDescription = "";
            // Holds the name of the field being written, so a failure reports where it stopped,
            // e.g. an exception while adding Batch gives "<message> Field:Batch".
            string szCurrentField = "";
            try
            {
                XmlNode root = m_objXMLDocument[m_szXMLRootItemName];
                if (root == null)
                {
                    root = m_objXMLDocument.CreateNode(XmlNodeType.Element, m_szXMLRootItemName, "");
                    m_objXMLDocument.AppendChild(root);
                }

                XmlNode rootPart = m_objXMLDocument.CreateNode(XmlNodeType.Element, "Form", "");
                szCurrentField = "FormType";
                AddNode(rootPart, "FormType", (iFormType).ToString());
                szCurrentField = "FormName";
                AddNode(rootPart, "FormName", szFormName);
                szCurrentField = "InvType";
                AddNode(rootPart, "InvType", (iInvType).ToString());
                szCurrentField = "MemoText";
                AddNode(rootPart, "MemoText", szMemoText);
                szCurrentField = "Default";
                AddNode(rootPart, "Default", (bDefault ? "T" : "F").ToString());
                szCurrentField = "Version";
                AddNode(rootPart, "Version", (iVersion).ToString());
                szCurrentField = "Priority";
                AddNode(rootPart, "Priority", (iPriority).ToString());
                szCurrentField = "Inactive";
                AddNode(rootPart, "Inactive", (bInactive ? "T" : "F").ToString());
                szCurrentField = "PackList";
                AddNode(rootPart, "PackList", (bPackList ? "T" : "F").ToString());
                szCurrentField = "DispatchPostInv";
                AddNode(rootPart, "DispatchPostInv", (bDispatchPostInv ? "T" : "F").ToString());
                szCurrentField = "Batch";
                AddNode(rootPart, "Batch", szBatch);
                szCurrentField = "TotalDesc";
                AddNode(rootPart, "TotalDesc", szTotalDesc);
                szCurrentField = "EmailAddress";
                AddNode(rootPart, "EmailAddress", szEmailAddress);
                szCurrentField = "Contact";
                AddNode(rootPart, "Contact", szContact);
                szCurrentField = "InvData";
                AddNode(rootPart, "InvData", szInvData);

                root.AppendChild(rootPart);
            }
            catch (Exception e)
            {
                // The form is not appended on failure, but a Forms root created above stays in the
                // document.
                m_szErrorDescription = e.Message + " Field:" + szCurrentField;
                return false;
            }
            return true;
        }
    }

    /// <summary>
    /// a class to hold FlatRateRepair stuff
    /// </summary>
    public class clsFlatRateRepair
    {
        public string Repair = "";
        public double Labor;
        public double Material;
        public double Other;
        public double Price;
        public override string ToString()
        {
            return Repair;
        }
    }

    /// <summary>
    /// a database of inventory that the mobile app has.
    /// </summary>
    public class clsMobileInventoryDB : clsMobileDB
    {
        /// <summary>
        /// Each part is a "P" element whose part number sits in the "ID" attribute rather than in a
        /// child element; Fill and Find read it from there.
        /// </summary>
        const string XML_PARTTAG = "P";
        const string XML_PARTNUMBER = "ID";

        /// <summary>
        /// The part number of the last positioned or imported record: set by Find and
        /// CreateInventoryRecord, exposed by Part, and reset by Clear.
        /// </summary>
        string m_szCurrentPart = "";
        /// <summary>
        /// Result rows from Fill, exposed through FillResults; the constructor defines its columns.
        /// </summary>
        DataTable m_objTable = new DataTable();
        /// <summary>
        /// Recently found part nodes in insertion order, capped at 50 by AddPartToQueue; Find
        /// checks it before the full scan.
        /// </summary>
        System.Collections.ArrayList m_arrayQueue = new System.Collections.ArrayList();

        /// <summary>
        /// Child element names for each part field; renaming any of them makes existing
        /// Inventory.xml files unreadable by these properties.
        /// </summary>
        const string XMLFIELD_DESC = "D";
        const string XMLFIELD_CAT = "C";
        const string XMLFIELD_PRICEA = "PA";
        const string XMLFIELD_PRICEB = "PB";
        const string XMLFIELD_PRICEC = "PC";
        const string XMLFIELD_MFG = "MF";
        const string XMLFIELD_MODEL = "MO";
        const string XMLFIELD_NONTAXABLE = "NT";
        const string XMLFIELD_EPATYPE = "E";
        const string XMLFIELD_TYPE = "T";
        const string XMLFIELD_SALESTYPE = "ST";
        const string XMLFIELD_SERIAL = "S";

        /// <summary>
        /// Six flat-rate slots, each with a label (FLB), material (FM), labor (FL) and other (FO)
        /// element. The ItemFR methods build these names by concatenating prefix and slot number,
        /// so both spellings must change together.
        /// </summary>
        const string XMLFIELD_FLATRATELABEL1 = "FLB1";
        const string XMLFIELD_FLATRATEMAT1 = "FM1";
        const string XMLFIELD_FLATRATELAB1 = "FL1";
        const string XMLFIELD_FLATRATEOTHER1 = "FO1";
        const string XMLFIELD_FLATRATELABEL2 = "FLB2";
        const string XMLFIELD_FLATRATEMAT2 = "FM2";
        const string XMLFIELD_FLATRATELAB2 = "FL2";
        const string XMLFIELD_FLATRATEOTHER2 = "FO2";
        const string XMLFIELD_FLATRATELABEL3 = "FLB3";
        const string XMLFIELD_FLATRATEMAT3 = "FM3";
        const string XMLFIELD_FLATRATELAB3 = "FL3";
        const string XMLFIELD_FLATRATEOTHER3 = "FO3";
        const string XMLFIELD_FLATRATELABEL4 = "FLB4";
        const string XMLFIELD_FLATRATEMAT4 = "FM4";
        const string XMLFIELD_FLATRATELAB4 = "FL4";
        const string XMLFIELD_FLATRATEOTHER4 = "FO4";
        const string XMLFIELD_FLATRATELABEL5 = "FLB5";
        const string XMLFIELD_FLATRATEMAT5 = "FM5";
        const string XMLFIELD_FLATRATELAB5 = "FL5";
        const string XMLFIELD_FLATRATEOTHER5 = "FO5";
        const string XMLFIELD_FLATRATELABEL6 = "FLB6";
        const string XMLFIELD_FLATRATEMAT6 = "FM6";
        const string XMLFIELD_FLATRATELAB6 = "FL6";
        const string XMLFIELD_FLATRATEOTHER6 = "FO6";

        /// <summary>
        /// Reset for every node Fill visits, and set only on an exact ID match, after which the
        /// loop stops. After a normal Fill it is therefore true exactly when that single exact hit
        /// was returned.
        /// </summary>
        public bool ExactMatchFound = false;

        /// <summary>
        /// Returns the stored m_szCurrentPart, not the current node's ID. After a cache hit in Find
        /// it is the szPart argument as passed, which can be "" when searching by other fields.
        /// </summary>
        public string Part
        {
            get { return m_szCurrentPart; }
        }
        public string Desc
        {
            get { return Item(XMLFIELD_DESC); }
            set { SetItem(value, XMLFIELD_DESC); }
        }
        public string Cat
        {
            get { return Item(XMLFIELD_CAT); }
            set { SetItem(value, XMLFIELD_CAT); }
        }
        /// <summary>
        /// The tier letter is case-sensitive: "A", "B" and "C" select a price, and anything else,
        /// "a" included, returns 0.
        /// </summary>
        public double Price(string s)
        {
            switch (s)
            {
                default:
                    return 0;
                case "A":
                    return ItemNumeric(XMLFIELD_PRICEA);
                case "B":
                    return ItemNumeric(XMLFIELD_PRICEB);
                case "C":
                    return ItemNumeric(XMLFIELD_PRICEC);
            }
        }
        /// <summary>
        /// An unknown tier is ignored without error, and nothing is written.
        /// </summary>
        public void SetPrice(double value, string s)
        {
            switch (s)
            {
                default:
                    return;
                case "A":
                    SetItemNumeric(value, XMLFIELD_PRICEA);
                    return;
                case "B":
                    SetItemNumeric(value, XMLFIELD_PRICEB);
                    return;
                case "C":
                    SetItemNumeric(value, XMLFIELD_PRICEC);
                    return;
            }
        }
        public string Mfg
        {
            get { return Item(XMLFIELD_MFG); }
            set { SetItem(value, XMLFIELD_MFG); }
        }
        public string Model
        {
            get { return Item(XMLFIELD_MODEL); }
            set { SetItem(value, XMLFIELD_MODEL); }
        }
        public bool NonTaxable
        {
            get { return ItemBoolean(XMLFIELD_NONTAXABLE); }
            set { SetItemBoolean(value, XMLFIELD_NONTAXABLE); }
        }
        public string EPAType
        {
            get { return Item(XMLFIELD_EPATYPE); }
            set { SetItem(value, XMLFIELD_EPATYPE); }
        }
        public string Type
        {
            get { return Item(XMLFIELD_TYPE); }
            set { SetItem(value, XMLFIELD_TYPE); }
        }
        public string SalesType
        {
            get { return Item(XMLFIELD_SALESTYPE); }
            set { SetItem(value, XMLFIELD_SALESTYPE); }
        }
        public bool Serial
        {
            get { return ItemBoolean(XMLFIELD_SERIAL); }
            set { SetItemBoolean(value, XMLFIELD_SERIAL); }
        }

        /// <summary>
        /// Positions of each field in the "[*]"-delimited record read by CreateInventoryRecord;
        /// index 0 is never read. The order differs from Add's parameters: serial (11) comes before
        /// nontaxable (12), and in each flat-rate group material precedes labor.
        /// </summary>
        const int INV_PART = 1;
        const int INV_DESC = 2;
        const int INV_CAT = 3;
        const int INV_PRICEA = 4;
        const int INV_PRICEB = 5;
        const int INV_PRICEC = 6;
        const int INV_MFG = 7;
        const int INV_MODEL = 8;
        const int INV_TYPE = 9;
        const int INV_SALESTYPE = 10;
        const int INV_SERIAL = 11;
        const int INV_NONTAXABLE = 12;
        const int INV_EPATYPE = 13;
        const int INV_FLATRATELABEL1 = 14;
        const int INV_FLATRATEMAT1 = 15;
        const int INV_FLATRATELAB1 = 16;
        const int INV_FLATRATEOTHER1 = 17;
        const int INV_FLATRATELABEL2 = 18;
        const int INV_FLATRATEMAT2 = 19;
        const int INV_FLATRATELAB2 = 20;
        const int INV_FLATRATEOTHER2 = 21;
        const int INV_FLATRATELABEL3 = 22;
        const int INV_FLATRATEMAT3 = 23;
        const int INV_FLATRATELAB3 = 24;
        const int INV_FLATRATEOTHER3 = 25;
        const int INV_FLATRATELABEL4 = 26;
        const int INV_FLATRATEMAT4 = 27;
        const int INV_FLATRATELAB4 = 28;
        const int INV_FLATRATEOTHER4 = 29;
        const int INV_FLATRATELABEL5 = 30;
        const int INV_FLATRATEMAT5 = 31;
        const int INV_FLATRATELAB5 = 32;
        const int INV_FLATRATEOTHER5 = 33;
        const int INV_FLATRATELABEL6 = 34;
        const int INV_FLATRATEMAT6 = 35;
        const int INV_FLATRATELAB6 = 36;
        const int INV_FLATRATEOTHER6 = 37;

        /// <summary>
        /// The same table instance is cleared and refilled by each Fill call, so a bound view shows
        /// the newest results.
        /// </summary>
        public System.Data.DataTable FillResults
        {
            get { return m_objTable; }
        }

        /// <summary>
        /// Reads slot i of the current node. There is no range check, and a slot outside 1 to 6
        /// names elements such as "FLB7" that Add never writes.
        /// </summary>
        public clsFlatRateRepair FlatRateRepairObject(int i)
        {
            return new clsFlatRateRepair
            {
                Repair = ItemFRLabel(i),
                Labor = ItemFRLabor(i),
                Material = ItemFRMaterial(i),
                Other = ItemFROther(i),
                Price = ItemFRPrice(i)
            };
        }
        /// <summary>
        /// Label comparison is exact and case-sensitive. The loop has no break, so if two slots
        /// share a label, the higher slot wins. Returns null when no slot matches, whereas
        /// FindRepair trims and ignores case.
        /// </summary>
        public clsFlatRateRepair FlatRateRepairObject(string szRepair)
        {
            clsFlatRateRepair obj = null;
            int i = 0;
            for (i = 1; i <= 6; i++)
            {
                if (Item("FLB" + i.ToString().Trim()) == szRepair)
                {
                    obj = new clsFlatRateRepair();
                    obj.Repair = ItemFRLabel(i);
                    obj.Labor = ItemFRLabor(i);
                    obj.Material = ItemFRMaterial(i);
                    obj.Other = ItemFROther(i);
                    obj.Price = ItemFRPrice(i);
                }
            }
            return obj;//null if not found.
        }
        public string ItemFRLabel(int i)
        {
            return Item("FLB" + i.ToString().Trim());
        }
        public double ItemFRLabor(int i)
        {
            return ItemNumeric("FL" + i.ToString().Trim());
        }
        public double ItemFRMaterial(int i)
        {
            return ItemNumeric("FM" + i.ToString().Trim());
        }
        public double ItemFROther(int i)
        {
            return ItemNumeric("FO" + i.ToString().Trim());
        }
        public double ItemFRPrice(int i)
        {
            // The price is the sum of the three stored parts, e.g. labor 40 + material 12.5 +
            // other 2.5 = 55; no price element is stored for a slot.
            return 0 + ItemFRLabor(i) + ItemFRMaterial(i) + ItemFROther(i);
        }

        /// <summary>
        /// Only the five text columns Part, Desc, Cat, Mfg and Model are added; prices and
        /// flat-rate data are not part of the search results.
        /// </summary>
        public clsMobileInventoryDB()
        {
            m_szFilename = @".\Inventory.xml";
            m_szXMLRootItemName = "Inven";

            //set the table columns.
            m_objTable.Columns.Add("Part", System.Type.GetType("System.String"), "");
            m_objTable.Columns.Add("Desc", System.Type.GetType("System.String"), "");
            m_objTable.Columns.Add("Cat", System.Type.GetType("System.String"), "");
            m_objTable.Columns.Add("Mfg", System.Type.GetType("System.String"), "");
            m_objTable.Columns.Add("Model", System.Type.GetType("System.String"), "");
        }

        /// <summary>
        /// The table is disposed and nulled, so Fill or FillResults must not be used after Dispose.
        /// </summary>
        public override void Dispose()
        {
            m_objTable.Dispose();
            m_objTable = null;
            base.Dispose();
        }

        /// <summary>
        /// Rebuilds m_objTable from the nodes that fit szSearchTerm and returns how many nodes fit,
        /// which can exceed the rows added. An ID equal, ignoring case, to the alternate part or to
        /// the whole term is an exact hit: it replaces all rows, and the scan stops with a return
        /// of 1. Otherwise each space-separated word must appear as a substring in the ID,
        /// category, manufacturer, model or description. A null szSearchTerm throws before the try
        /// block.
        /// </summary>
        public int Fill(int iMaxRows, string szSearchTerm, clsMobileAltPartDB altParts)
        {
            int iLoopRowCount = 0;
            szSearchTerm = szSearchTerm.Trim();
            m_objTable.Rows.Clear();
            try
            {
                // Looked up once per call for the trimmed term; when it returns text, a part whose
                // ID equals it is preferred as an exact hit. A null altParts throws here and is
                // caught below, leaving an empty table and a return of 0.
                string szAlternateParts = altParts.GetAlternatePart(szSearchTerm);
                foreach (XmlNode node in m_objXMLDocument.FirstChild.ChildNodes)
                {
                    m_objCurrentNode = node;

                    //determine if the node fits the search.
                    bool bFits = false;

                    //start matching the best parts up first.
                    ExactMatchFound = false;
                    // An empty term makes every node fit without being exact, so the table
                    // receives the first iMaxRows - 1 parts.
                    if (string.IsNullOrEmpty(szSearchTerm))
                    {
                        bFits = true;
                    }
                    else if (!string.IsNullOrEmpty(szAlternateParts) && node.Attributes[XML_PARTNUMBER].InnerText.ToUpper() == szAlternateParts.ToUpper())
                    {
                        bFits = true;
                        ExactMatchFound = true;
                    }
                    else if (node.Attributes[XML_PARTNUMBER].InnerText.ToUpper() == szSearchTerm.ToUpper())
                    {
                        bFits = true;
                        ExactMatchFound = true;
                    }

                    // Split on single spaces yields empty words for doubled spaces; IsPartialMatch
                    // treats "" as a match, so those empty words never exclude a node.
                    if (bFits == false)
                    {
                        bFits = true;
                        string[] szSearchTerms = szSearchTerm.Split(' ');
                        foreach(string s in szSearchTerms)
                        {
                            bool bTest = false;
                            if (IsPartialMatch(node.Attributes[XML_PARTNUMBER].InnerText, s))
                            {
                                bTest = true;
                            }
                            else if (IsPartialMatch(Item(XMLFIELD_CAT), s))
                            {
                                bTest = true;
                            }
                            else if (IsPartialMatch(Item(XMLFIELD_MFG), s))
                            {
                                bTest = true;
                            }
                            else if (IsPartialMatch(Item(XMLFIELD_MODEL), s))
                            {
                                bTest = true;
                            }
                            else if (IsPartialMatch(Item(XMLFIELD_DESC), s))
                            {
                                bTest = true;
                            }

                            if (bTest == false)
                            {
                                //all terms must match in some way.
                                bFits = false;
                                break;
                            }
                        }
                    }
                  
                    if (bFits == true)
                    {
                        //create a row and add it to the table.
                        DataRow row = m_objTable.NewRow();
                        row["Part"] = node.Attributes[XML_PARTNUMBER].InnerText;
                        row["Desc"] = Item(XMLFIELD_DESC);
                        row["Cat"] = Item(XMLFIELD_CAT);
                        row["Mfg"] = Item(XMLFIELD_MFG);
                        row["Model"] = Item(XMLFIELD_MODEL);
                        // Rows already gathered from partial matches are discarded, so the table
                        // holds only the exact hit.
                        if (ExactMatchFound == true)
                        {
                            iLoopRowCount = 1;
                            m_objTable.Rows.Clear();
                            m_objTable.Rows.Add(row);
                            break;
                        }
                        else
                        {
                            // The count includes every fitting node, but a row is added only while
                            // the count stays below iMaxRows. For example, iMaxRows 3 with 5 fits
                            // gives 2 rows and a return of 5, so comparing the return with
                            // FillResults.Rows.Count shows truncation.
                            iLoopRowCount += 1;
                            if (iLoopRowCount < iMaxRows)
                            {
                                m_objTable.Rows.Add(row);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // On an exception, such as a node without an ID attribute, the rows added so far
                // remain and the count reached so far is returned.
                m_szErrorDescription = ex.Message;
            }
            return iLoopRowCount;
        }

        /// <summary>
        /// Positions on the first node where every non-empty criterion matches: part by trimmed,
        /// case-insensitive equality, and the other fields by case-insensitive substring. Empty
        /// criteria match anything, so calling with no arguments selects the first node checked.
        /// Returns true with m_objCurrentNode on the hit, or false with it set to null.
        /// </summary>
        public bool Find(string szPart = "", string szCat = "", string szMfg = "", string szModel = "", string szDesc = "")
        {
            try
            {
                // Cached nodes are tried first, oldest first. A hit here sets m_szCurrentPart to
                // the szPart argument as given, not to the node's stored ID, and does not move the
                // node within the queue.
                foreach (XmlNode node in m_arrayQueue)
                {
                    //assume they are looking for the same parts
                    m_objCurrentNode = node;

                    //determine a match
                    bool bMatch = true;
                    if (bMatch == true)
                    {
                        bMatch = IsPartialMatch(node.Attributes[XML_PARTNUMBER].InnerText, szPart, true);
                    }
                    if (bMatch == true)
                    {
                        bMatch = IsPartialMatch(Item(XMLFIELD_CAT), szCat);
                    }
                    if (bMatch == true)
                    {
                        bMatch = IsPartialMatch(Item(XMLFIELD_MFG), szMfg);
                    }
                    if (bMatch == true)
                    {
                        bMatch = IsPartialMatch(Item(XMLFIELD_MODEL), szModel);
                    }
                    if (bMatch == true)
                    {
                        bMatch = IsPartialMatch(Item(XMLFIELD_DESC), szDesc);
                    }

                    if (bMatch == true)
                    {
                        m_szCurrentPart = szPart;
                        return true;
                    }
                }
            }
            catch (Exception)
            {
            }

            try
            {
                // The full scan runs in document order. A hit stores the node's actual ID as the
                // current part and queues the node, so a repeat search finds it in the cache pass.
                foreach (XmlNode node in m_objXMLDocument.FirstChild.ChildNodes)
                {
                    //assume they are looking for the same parts
                    m_objCurrentNode = node;

                    //determine a match
                    bool bMatch = true;
                    if (bMatch == true)
                    {
                        bMatch = IsPartialMatch(m_objCurrentNode.Attributes[XML_PARTNUMBER].InnerText, szPart, true);
                    }
                    if (bMatch == true)
                    {
                        bMatch = IsPartialMatch(Item(XMLFIELD_CAT), szCat);
                    }
                    if (bMatch == true)
                    {
                        bMatch = IsPartialMatch(Item(XMLFIELD_MFG), szMfg);
                    }
                    if (bMatch == true)
                    {
                        bMatch = IsPartialMatch(Item(XMLFIELD_MODEL), szModel);
                    }
                    if (bMatch == true)
                    {
                        bMatch = IsPartialMatch(Item(XMLFIELD_DESC), szDesc);
                    }

                    if (bMatch == true)
                    {
                        m_szCurrentPart = m_objCurrentNode.Attributes[XML_PARTNUMBER].InnerText;
                        AddPartToQueue();
                        return true;
                    }
                }
            }
            catch (Exception ex)
            {
                m_szErrorDescription = ex.Message;
            }

            // Cleared so the properties no longer point at the last node scanned; m_szCurrentPart
            // still holds its previous value.
            m_objCurrentNode = null;
            return false;//not found
        }

        /// <summary>
        /// The queue keeps at most 50 nodes: adding the 51st removes the oldest at index 0.
        /// </summary>
        private void AddPartToQueue()
        {
            m_arrayQueue.Add(m_objCurrentNode);
            if (m_arrayQueue.Count > 50)
            {
                m_arrayQueue.RemoveAt(0);
            }
        }

        /// <summary>
        /// An empty search always matches. Exact mode trims both strings and compares them in upper
        /// case, while the other mode looks for the untrimmed search as an upper-case substring,
        /// e.g. item "Filter 16x25" matches search "16X". A null szItem throws, which ends the
        /// calling loop in its catch.
        /// </summary>
        private bool IsPartialMatch(string szItem, string szSearch, bool bExactMatch = false)
        {
            if (szSearch == "")
            {
                return true;
            }
            if (bExactMatch)
            {
                if (szItem.ToUpper().Trim() == szSearch.ToUpper().Trim())
                {
                    return true;
                }
            }
            else
            {
                if (szItem.ToUpper().IndexOf(szSearch.ToUpper()) >= 0)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Works on the current node and returns the slot number 1 to 6 whose label equals
        /// szRepair, ignoring case and surrounding spaces. It returns -1 for an empty string or
        /// when no slot matches.
        /// </summary>
        public int FindRepair(string szRepair)
        {
            //search compares the exact string.
            if (szRepair == "")
            {
                return -1;
            }

            for (int i = 1; i <= 6; i++)
            {
                if (szRepair.Trim().ToUpper() == ItemFRLabel(i).Trim().ToUpper())
                {
                    return i;
                }
            }
            return -1;
        }

        /// <summary>
        /// There is no duplicate check: adding an existing part number appends a second "P" node,
        /// and Find and Fill meet the earlier one first in document order.
        /// </summary>
        public bool Add(string szPart, string szDesc, string szCat, double dblPriceA, double dblPriceB, double dblPriceC, string szMfg, string szModel,
            string szPartType, bool bNonTaxable, string szEPAType, string szSalesType, bool bSerial,
            string szRepType1, double dblMat1, double dblLab1, double dblOther1,
            string szRepType2, double dblMat2, double dblLab2, double dblOther2,
            string szRepType3, double dblMat3, double dblLab3, double dblOther3,
            string szRepType4, double dblMat4, double dblLab4, double dblOther4,
            string szRepType5, double dblMat5, double dblLab5, double dblOther5,
            string szRepType6, double dblMat6, double dblLab6, double dblOther6)
        {
            m_szErrorDescription = "";
            try
            {
                XmlNode root = m_objXMLDocument[m_szXMLRootItemName];
                if (root == null)
                {
                    root = m_objXMLDocument.CreateNode(XmlNodeType.Element, m_szXMLRootItemName, "");
                    m_objXMLDocument.AppendChild(root);
                }

                // The part element is built detached and appended at the end, so an exception
                // leaves no partial part, though a newly created root stays.
                XmlNode rootPart = m_objXMLDocument.CreateNode(XmlNodeType.Element, XML_PARTTAG, "");
                XmlAttribute newAttrib = m_objXMLDocument.CreateAttribute(XML_PARTNUMBER);
                // Only the part number is trimmed before storing; the other text fields are
                // written as given.
                newAttrib.InnerText = szPart.Trim();
                rootPart.Attributes.Append(newAttrib);

                AddNode(rootPart, XMLFIELD_DESC, szDesc);
                AddNode(rootPart, XMLFIELD_CAT, szCat);
                AddNode(rootPart, XMLFIELD_PRICEA, dblPriceA);
                AddNode(rootPart, XMLFIELD_PRICEB, dblPriceB);
                AddNode(rootPart, XMLFIELD_PRICEC, dblPriceC);
                AddNode(rootPart, XMLFIELD_MFG, szMfg);
                AddNode(rootPart, XMLFIELD_MODEL, szModel);
                AddNode(rootPart, XMLFIELD_TYPE, szPartType);
                AddNode(rootPart, XMLFIELD_NONTAXABLE, bNonTaxable);
                AddNode(rootPart, XMLFIELD_EPATYPE, szEPAType);
                AddNode(rootPart, XMLFIELD_SALESTYPE, szSalesType);
                AddNode(rootPart, XMLFIELD_SERIAL, bSerial);
                AddNode(rootPart, XMLFIELD_FLATRATELABEL1, szRepType1);
                AddNode(rootPart, XMLFIELD_FLATRATEMAT1, dblMat1);
                AddNode(rootPart, XMLFIELD_FLATRATELAB1, dblLab1);
                AddNode(rootPart, XMLFIELD_FLATRATEOTHER1, dblOther1);
                AddNode(rootPart, XMLFIELD_FLATRATELABEL2, szRepType2);
                AddNode(rootPart, XMLFIELD_FLATRATEMAT2, dblMat2);
                AddNode(rootPart, XMLFIELD_FLATRATELAB2, dblLab2);
                AddNode(rootPart, XMLFIELD_FLATRATEOTHER2, dblOther2);
                AddNode(rootPart, XMLFIELD_FLATRATELABEL3, szRepType3);
                AddNode(rootPart, XMLFIELD_FLATRATEMAT3, dblMat3);
                AddNode(rootPart, XMLFIELD_FLATRATELAB3, dblLab3);
                AddNode(rootPart, XMLFIELD_FLATRATEOTHER3, dblOther3);
                AddNode(rootPart, XMLFIELD_FLATRATELABEL4, szRepType4);
                AddNode(rootPart, XMLFIELD_FLATRATEMAT4, dblMat4);
                AddNode(rootPart, XMLFIELD_FLATRATELAB4, dblLab4);
                AddNode(rootPart, XMLFIELD_FLATRATEOTHER4, dblOther4);
                AddNode(rootPart, XMLFIELD_FLATRATELABEL5, szRepType5);
                AddNode(rootPart, XMLFIELD_FLATRATEMAT5, dblMat5);
                AddNode(rootPart, XMLFIELD_FLATRATELAB5, dblLab5);
                AddNode(rootPart, XMLFIELD_FLATRATEOTHER5, dblOther5);
                AddNode(rootPart, XMLFIELD_FLATRATELABEL6, szRepType6);
                AddNode(rootPart, XMLFIELD_FLATRATEMAT6, dblMat6);
                AddNode(rootPart, XMLFIELD_FLATRATELAB6, dblLab6);
                AddNode(rootPart, XMLFIELD_FLATRATEOTHER6, dblOther6);

                root.AppendChild(rootPart);
            }
            catch (Exception ex)
            {
                m_szErrorDescription = ex.Message;
                return false;
            }
            return true;
        }

        /// <summary>
        /// The recent-find queue is emptied together with the base data, so Find cannot return
        /// nodes cached before the clear.
        /// </summary>
        public override void Clear()
        {
            base.Clear();
            m_arrayQueue.Clear();
            m_szCurrentPart = "";
        }

        /// <summary>
        /// Converts a string to double, or 0.
        /// </summary>
        /// <param name="s"></param>
        /// <returns></returns>
        private double StringToDouble(string s)
        {
            try
            {
                if (string.IsNullOrEmpty(s))
                {
                    return 0;
                }
                return Convert.ToDouble(s);
            }
            catch
            {
            }
            return 0;
        }


        /// <summary>
        /// Splits the record on the literal "[*]" and reads fields by the INV_ indexes, so fields 1
        /// to 13 must be present or the record is rejected. Flat-rate slots are optional, and slots
        /// not present are stored as an empty label with zero amounts. Returns the imported part
        /// number, or "" with m_szErrorDescription set on failure. The part number is returned even
        /// when Add reports false, and Add's message is then in m_szErrorDescription.
        /// </summary>
        public string CreateInventoryRecord(string s)
        {
            string[] szAry = { "[*]" };
            string[] szArray = s.Split(szAry, StringSplitOptions.None);
            try
            {
                m_szCurrentPart = szArray[INV_PART];
                //optional flat rate repair codes
                string parFR1Label = "";
                double parFR1Labor = 0;
                double parFR1Mat = 0;
                double parFR1Other = 0;

                string parFR2Label = "";
                double parFR2Labor = 0;
                double parFR2Mat = 0;
                double parFR2Other = 0;

                string parFR3Label = "";
                double parFR3Labor = 0;
                double parFR3Mat = 0;
                double parFR3Other = 0;

                string parFR4Label = "";
                double parFR4Labor = 0;
                double parFR4Mat = 0;
                double parFR4Other = 0;

                string parFR5Label = "";
                double parFR5Labor = 0;
                double parFR5Mat = 0;
                double parFR5Other = 0;

                string parFR6Label = "";
                double parFR6Labor = 0;
                double parFR6Mat = 0;
                double parFR6Other = 0;

                // Each slot is taken when its label index exists, and the slot's three numbers are
                // then read without further length checks. A record of 15 to 17 fields, for
                // example, throws on slot 1 and is rejected as a whole.
                if (szArray.Length > INV_FLATRATELABEL1)
                {
                    parFR1Label = szArray[INV_FLATRATELABEL1];
                    // The variable names do not follow their contents: parFR1Labor holds the
                    // material field (index 15) and goes to Add's material position, so it is
                    // stored as FM1, while the labor field (index 16) ends up in FL1.
                    parFR1Labor = StringToDouble(szArray[INV_FLATRATEMAT1]);
                    parFR1Mat = StringToDouble(szArray[INV_FLATRATELAB1]);
                    parFR1Other = StringToDouble(szArray[INV_FLATRATEOTHER1]);
                    if (szArray.Length > INV_FLATRATELABEL2)
                    {
                        parFR2Label = szArray[INV_FLATRATELABEL2];
                        parFR2Labor = StringToDouble(szArray[INV_FLATRATEMAT2]);
                        parFR2Mat = StringToDouble(szArray[INV_FLATRATELAB2]);
                        parFR2Other = StringToDouble(szArray[INV_FLATRATEOTHER2]);
                    }
                    if (szArray.Length > INV_FLATRATELABEL3)
                    {
                        parFR3Label = szArray[INV_FLATRATELABEL3];
                        parFR3Labor = StringToDouble(szArray[INV_FLATRATEMAT3]);
                        parFR3Mat = StringToDouble(szArray[INV_FLATRATELAB3]);
                        parFR3Other = StringToDouble(szArray[INV_FLATRATEOTHER3]);
                    }
                    if (szArray.Length > INV_FLATRATELABEL4)
                    {
                        parFR4Label = szArray[INV_FLATRATELABEL4];
                        parFR4Labor = StringToDouble(szArray[INV_FLATRATEMAT4]);
                        parFR4Mat = StringToDouble(szArray[INV_FLATRATELAB4]);
                        parFR4Other = StringToDouble(szArray[INV_FLATRATEOTHER4]);
                    }
                    if (szArray.Length > INV_FLATRATELABEL5)
                    {
                        parFR5Label = szArray[INV_FLATRATELABEL5];
                        parFR5Labor = StringToDouble(szArray[INV_FLATRATEMAT5]);
                        parFR5Mat = StringToDouble(szArray[INV_FLATRATELAB5]);
                        parFR5Other = StringToDouble(szArray[INV_FLATRATEOTHER5]);
                    }
                    if (szArray.Length > INV_FLATRATELABEL6)
                    {
                        parFR6Label = szArray[INV_FLATRATELABEL6];
                        parFR6Labor = StringToDouble(szArray[INV_FLATRATEMAT6]);
                        parFR6Mat = StringToDouble(szArray[INV_FLATRATELAB6]);
                        parFR6Other = StringToDouble(szArray[INV_FLATRATEOTHER6]);
                    }
                }

                //pass to set the inventory item
                Add(m_szCurrentPart, szArray[INV_DESC], szArray[INV_CAT],
                    StringToDouble(szArray[INV_PRICEA]), StringToDouble(szArray[INV_PRICEB]), StringToDouble(szArray[INV_PRICEC]),
                    szArray[INV_MFG], szArray[INV_MODEL],
                    szArray[INV_TYPE], Convert.ToBoolean(szArray[INV_NONTAXABLE] == "T" ? true : false), szArray[INV_EPATYPE], szArray[INV_SALESTYPE], Convert.ToBoolean(szArray[INV_SERIAL] == "T" ? true : false),
                    parFR1Label, parFR1Labor, parFR1Mat, parFR1Other,
                    parFR2Label, parFR2Labor, parFR2Mat, parFR2Other,
                    parFR3Label, parFR3Labor, parFR3Mat, parFR3Other,
                    parFR4Label, parFR4Labor, parFR4Mat, parFR4Other,
                    parFR5Label, parFR5Labor, parFR5Mat, parFR5Other,
                    parFR6Label, parFR6Labor, parFR6Mat, parFR6Other);

            }
            catch (Exception ex)
            {
                // The part number is included when the record got that far, and m_szCurrentPart is
                // reset so the caller receives "".
                m_szErrorDescription = "Error receiving part '" + (szArray.Length > INV_PART ? szArray[INV_PART] : "") + "':" + ex.Message + " Possible Client/Server version mismatch.";
                m_szCurrentPart = "";
            }
            return m_szCurrentPart;
        }
    }
}
