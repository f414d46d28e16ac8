// Stand-in for QuickBooks' QBXML request processor, the object 003_ObnoFen's QuickBooks classes hand
// requests to (QBConnect.ProcessRequestDirect: ProcessRequest(ticket, xml)). It opens a connection
// and a session on a company file and answers QBXML messages: an add stores the object with a new
// ListID or TxnID, a mod changes it (checking its EditSequence), a query returns the stored objects
// that match, a delete or void removes or voids one. The company is kept in "<company file>.xml".
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Xml.Linq;

namespace QBXMLRP2Lib
{
    [ComVisible(true), ProgId("QBXMLRP2.RequestProcessor")]
    public class RequestProcessor
    {
        private static readonly string[] TxnTypes = { "Invoice", "Bill", "Check", "CreditMemo", "VendorCredit", "ReceivePayment", "JournalEntry", "SalesReceipt",
            "TimeTracking", "Deposit", "Estimate", "PurchaseOrder", "SalesOrder", "ItemReceipt", "BillPaymentCheck", "Charge", "InventoryAdjustment", "Transfer" };

        private string _appName;
        private string _ticket;
        private string _dataFile;
        private XElement _company;

        /// <summary>Registers the calling application; must come before BeginSession.</summary>
        public void OpenConnection(string appID, string appName) { _appName = appName ?? ""; }
        /// <summary>
        /// connectionType is dropped here, so every connection type behaves alike, unlike the real
        /// processor, which uses it to choose how QuickBooks is reached.
        /// </summary>
        public void OpenConnection2(string appID, string appName, int connectionType) { OpenConnection(appID, appName); }

        /// <summary>
        /// Opens the company (an empty path: the default company in the user's application data)
        /// and returns the session ticket. openMode: 0 single user, 1 multi-user, 2 do not care.
        /// </summary>
        public string BeginSession(string qbFileName, int openMode)
        {
            if (_appName == null) throw new COMException("The connection has not been opened.", unchecked((int)0x80040408));
            if (_ticket != null) throw new COMException("A session is already open.", unchecked((int)0x80040410));
            // No running QuickBooks is consulted, and openMode is ignored. An empty file name
            // opens a fixed XML file in the application data folder, whereas the real processor
            // then uses the company file currently open in QuickBooks.
            _dataFile = (string.IsNullOrEmpty(qbFileName)
                ? Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "QuickBooks", "company")
                : qbFileName) + ".xml";
            // A company file that does not exist gives an empty company here instead of an error,
            // unlike the real processor, which fails when it cannot open the named company file.
            _company = File.Exists(_dataFile) ? XElement.Load(_dataFile) : new XElement("Company", new XAttribute("Next", 1));
            _ticket = "{" + Guid.NewGuid().ToString().ToUpperInvariant() + "}";
            return _ticket;
        }

        public void EndSession(string ticket)
        {
            Check(ticket);
            _ticket = null;
            _company = null;
        }

        public void CloseConnection()
        {
            _ticket = null;
            _company = null;
            _appName = null;
        }

        private void Check(string ticket)
        {
            if (_ticket == null || ticket != _ticket) throw new COMException("The ticket parameter is invalid.", unchecked((int)0x80040400));
        }

        /// <summary>Answers a QBXML request message with a QBXML response message.</summary>
        public string ProcessRequest(string ticket, string request)
        {
            Check(ticket);
            XDocument doc;
            try { doc = XDocument.Parse(request); }
            catch (System.Xml.XmlException ex) { throw new COMException("QuickBooks found an error when parsing the provided XML text stream: " + ex.Message, unchecked((int)0x80040400)); }
            // Only well-formedness is checked here. The real processor also validates the request
            // against the qbXML schema and rejects what does not conform, while this stub passes
            // any element under QBXMLMsgsRq to the handlers below.
            XElement rq = doc.Root.Element("QBXMLMsgsRq");
            bool stop = rq != null && (string)rq.Attribute("onError") == "stopOnError";
            XElement rs = new XElement("QBXMLMsgsRs");
            bool changed = false;
            foreach (XElement r in rq == null ? Enumerable.Empty<XElement>() : rq.Elements())
            {
                XElement answer = Handle(r, ref changed);
                rs.Add(answer);
                if (stop && (string)answer.Attribute("statusSeverity") == "Error") break;
            }
            if (changed)
            {
                Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(_dataFile)));
                _company.Save(_dataFile);
            }
            return "<?xml version=\"1.0\" ?>\r\n" + new XElement("QBXML", rs) + "\r\n";
        }

        private static XElement Status(string name, XElement rq, int code, string message)
        {
            XElement rs = new XElement(name);
            if (rq.Attribute("requestID") != null) rs.Add(new XAttribute("requestID", (string)rq.Attribute("requestID")));
            rs.Add(new XAttribute("statusCode", code), new XAttribute("statusSeverity", code == 0 || code == 1 ? "Info" : code < 1000 ? "Warn" : "Error"),
                new XAttribute("statusMessage", code == 0 ? "Status OK" : message));
            return rs;
        }

        private string NewId(bool txn)
        {
            int next = (int)_company.Attribute("Next");
            _company.SetAttributeValue("Next", next + 1);
            long stamp = (long)(DateTime.UtcNow - new DateTime(1970, 1, 1)).TotalSeconds;
            return (txn ? next.ToString("X", CultureInfo.InvariantCulture) : (0x80000000L + next).ToString("X", CultureInfo.InvariantCulture)) + "-" + stamp;
        }

        private static string Now() { return DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture); }

        private IEnumerable<XElement> Stored(string type) { return _company.Elements(type + "Ret"); }

        // The Ret form of an Add or Mod element: "...LineAdd" children become "...LineRet" with a TxnLineID.
        private XElement AsRet(XElement e)
        {
            string n = e.Name.LocalName;
            if (!e.HasElements) return new XElement(e);
            bool line = n.EndsWith("Add") || n.EndsWith("Mod");
            XElement ret = new XElement(line ? n.Substring(0, n.Length - 3) + "Ret" : n);
            if (line && n.Contains("Line") && e.Element("TxnLineID") == null) ret.Add(new XElement("TxnLineID", NewId(true)));
            foreach (XElement c in e.Elements()) ret.Add(AsRet(c));
            return ret;
        }

        private XElement Handle(XElement rq, ref bool changed)
        {
            string name = rq.Name.LocalName;
            string rsName = name.Substring(0, name.Length - 2) + "Rs";
            // The host, preferences and report answers are fixed values and do not come from a
            // real company. Reports in particular come back with no rows or columns, whereas
            // QuickBooks fills them from the company's data.
            if (name == "HostQueryRq")
                return Add(Status(rsName, rq, 0, null), new XElement("HostRet", new XElement("ProductName", "QuickBooks stand-in"), new XElement("MajorVersion", 13),
                    new XElement("MinorVersion", 0), new XElement("SupportedQBXMLVersion", "1.0"), new XElement("SupportedQBXMLVersion", "2.0"), new XElement("SupportedQBXMLVersion", "13.0")));
            if (name == "PreferencesQueryRq")
                return Add(Status(rsName, rq, 0, null), new XElement("PreferencesRet", new XElement("AccountingPreferences", new XElement("IsUsingAccountNumbers", "false"),
                    new XElement("IsUsingClassTracking", "false")), new XElement("SalesTaxPreferences", new XElement("DefaultItemSalesTaxRef"))));
            if (name.EndsWith("ReportQueryRq"))
                return Add(Status(rsName, rq, 0, null), new XElement("ReportRet", new XElement("ReportTitle", name.Substring(0, name.Length - 13)), new XElement("NumRows", 0),
                    new XElement("NumColumns", 0), new XElement("ReportData")));
            if (name == "TxnDelRq" || name == "ListDelRq" || name == "TxnVoidRq")
                return Delete(rq, rsName, name, ref changed);
            if (name.EndsWith("AddRq")) return AddObject(rq, rsName, name.Substring(0, name.Length - 5), ref changed);
            if (name.EndsWith("ModRq")) return ModObject(rq, rsName, name.Substring(0, name.Length - 5), ref changed);
            if (name.EndsWith("QueryRq")) return Query(rq, rsName, name.Substring(0, name.Length - 7));
            // Every request name not matched above gets error 3250 here, including requests the
            // real QuickBooks answers normally.
            return Status(rsName, rq, 3250, "This feature is not enabled or not available in this version of QuickBooks.");
        }

        private static XElement Add(XElement rs, XElement child) { rs.Add(child); return rs; }

        private XElement AddObject(XElement rq, string rsName, string type, ref bool changed)
        {
            XElement add = rq.Element(type + "Add");
            if (add == null) return Status(rsName, rq, 3000, "The request is missing its " + type + "Add element.");
            bool txn = TxnTypes.Contains(type);
            XElement ret = new XElement(type + "Ret");
            string now = Now();
            if (txn)
            {
                ret.Add(new XElement("TxnID", NewId(true)), new XElement("TimeCreated", now), new XElement("TimeModified", now), new XElement("EditSequence", DateTime.Now.Ticks),
                    new XElement("TxnNumber", Stored(type).Count() + 1));
                foreach (XElement c in add.Elements()) ret.Add(AsRet(c));
            }
            else
            {
                string nm = (string)add.Element("Name") ?? "";
                if (nm.Trim() == "") return Status(rsName, rq, 3180, "There was an error when saving a " + type + " list element: a name is required.");
                string parent = (string)add.Elements("ParentRef").Elements("FullName").FirstOrDefault();
                string parentId = (string)add.Elements("ParentRef").Elements("ListID").FirstOrDefault();
                if (parent == null && parentId != null)
                    parent = Stored(type).Where(r => (string)r.Element("ListID") == parentId).Select(r => (string)r.Element("FullName")).FirstOrDefault();
                string full = parent != null ? parent + ":" + nm : nm;
                if (Stored(type).Any(r => string.Equals((string)r.Element("FullName"), full, StringComparison.OrdinalIgnoreCase)))
                    return Status(rsName, rq, 3100, "The name \"" + full + "\" of the list element is already in use.");
                ret.Add(new XElement("ListID", NewId(false)), new XElement("TimeCreated", now), new XElement("TimeModified", now), new XElement("EditSequence", DateTime.Now.Ticks),
                    new XElement("Name", nm), new XElement("FullName", full));
                if (add.Element("IsActive") == null) ret.Add(new XElement("IsActive", "true"));
                if (parent != null) ret.Add(new XElement("Sublevel", full.Count(ch => ch == ':')));
                foreach (XElement c in add.Elements().Where(c => c.Name != "Name")) ret.Add(AsRet(c));
            }
            // Only invoices and credit memos get Subtotal, SalesTaxPercentage and SalesTaxTotal
            // here. QuickBooks also works these out for its other sales transactions, such as
            // sales receipts, estimates and sales orders.
            if (type == "Invoice" || type == "CreditMemo") AddSalesTax(ret);
            _company.Add(ret);
            changed = true;
            return Add(Status(rsName, rq, 0, null), new XElement(ret));
        }

        // The company's figures of a sale: its lines' subtotal and the tax on the lines whose sales
        // tax code is taxable, at the header's sales tax item's rate (a group's: its items' rates added).
        private void AddSalesTax(XElement ret)
        {
            decimal subtotal = 0, taxable = 0;
            foreach (XElement line in ret.Elements().Where(e => e.Name.LocalName.EndsWith("LineRet")))
            {
                // A line without an Amount counts as zero here, while QuickBooks works the amount
                // out from the line's Quantity and Rate.
                decimal amount = Dec(line.Element("Amount"));
                subtotal += amount;
                XElement code = Find("SalesTaxCode", line.Element("SalesTaxCodeRef"));
                if (code != null && (string)code.Element("IsTaxable") == "true") taxable += amount;
            }
            decimal rate = Rate(ret.Element("ItemSalesTaxRef"));
            ret.Add(new XElement("Subtotal", subtotal.ToString("0.00", CultureInfo.InvariantCulture)),
                new XElement("SalesTaxPercentage", rate.ToString("0.#####", CultureInfo.InvariantCulture)),
                new XElement("SalesTaxTotal", Math.Round(taxable * rate / 100, 2).ToString("0.00", CultureInfo.InvariantCulture)));
        }

        private static decimal Dec(XElement e)
        {
            decimal d;
            return e != null && decimal.TryParse((string)e, NumberStyles.Any, CultureInfo.InvariantCulture, out d) ? d : 0;
        }

        // The stored list element a reference (ListID and/or FullName) names.
        private XElement Find(string type, XElement reference)
        {
            if (reference == null) return null;
            string id = (string)reference.Element("ListID"), name = (string)reference.Element("FullName");
            return Stored(type).FirstOrDefault(r => id != null ? (string)r.Element("ListID") == id
                : string.Equals((string)r.Element("FullName") ?? (string)r.Element("Name"), name, StringComparison.OrdinalIgnoreCase));
        }

        private decimal Rate(XElement reference)
        {
            XElement item = Find("ItemSalesTax", reference);
            if (item != null) return Dec(item.Element("TaxRate"));
            XElement group = Find("ItemSalesTaxGroup", reference);
            return group == null ? 0 : group.Elements("ItemSalesTaxRef").Sum(r => Rate(r));
        }

        private XElement ModObject(XElement rq, string rsName, string type, ref bool changed)
        {
            XElement mod = rq.Element(type + "Mod");
            if (mod == null) return Status(rsName, rq, 3000, "The request is missing its " + type + "Mod element.");
            string idName = TxnTypes.Contains(type) ? "TxnID" : "ListID";
            string id = (string)mod.Element(idName);
            XElement ret = Stored(type).FirstOrDefault(r => (string)r.Element(idName) == id);
            if (ret == null) return Status(rsName, rq, 3120, "Object \"" + id + "\" specified in the request cannot be found.");
            if ((string)mod.Element("EditSequence") != (string)ret.Element("EditSequence"))
                return Status(rsName, rq, 3200, "The provided edit sequence \"" + (string)mod.Element("EditSequence") + "\" is out-of-date.");
            foreach (XElement c in mod.Elements().Where(c => c.Name != idName && c.Name != "EditSequence"))
            {
                XElement r = AsRet(c);
                ret.Elements(r.Name).Remove();
                ret.Add(r);
            }
            if (mod.Element("Name") != null)
            {
                string full = (string)ret.Element("FullName") ?? "";
                int colon = full.LastIndexOf(':');
                ret.SetElementValue("FullName", (colon >= 0 ? full.Substring(0, colon + 1) : "") + (string)mod.Element("Name"));
            }
            ret.SetElementValue("TimeModified", Now());
            ret.SetElementValue("EditSequence", DateTime.Now.Ticks);
            changed = true;
            return Add(Status(rsName, rq, 0, null), new XElement(ret));
        }

        // ListID, FullName, TxnID and RefNumber select those objects; NameFilter, ActiveStatus and
        // MaxReturned narrow the rest. Other criteria pass every object.
        private XElement Query(XElement rq, string rsName, string type)
        {
            IEnumerable<XElement> found = Stored(type);
            foreach (string key in new[] { "ListID", "FullName", "TxnID", "RefNumber" })
            {
                List<string> wanted = rq.Elements(key).Select(e => (string)e).ToList();
                if (wanted.Count > 0) found = found.Where(r => wanted.Contains((string)r.Element(key), StringComparer.OrdinalIgnoreCase));
            }
            XElement nf = rq.Element("NameFilter");
            if (nf != null)
            {
                string crit = (string)nf.Element("MatchCriterion"), nm = ((string)nf.Element("Name") ?? "").ToLowerInvariant();
                found = found.Where(r =>
                {
                    string v = ((string)r.Element("FullName") ?? (string)r.Element("Name") ?? "").ToLowerInvariant();
                    return crit == "StartsWith" ? v.StartsWith(nm) : crit == "EndsWith" ? v.EndsWith(nm) : v.Contains(nm);
                });
            }
            string active = (string)rq.Element("ActiveStatus") ?? "ActiveOnly";
            if (active != "All" && !TxnTypes.Contains(type))
                found = found.Where(r => ((string)r.Element("IsActive") != "false") == (active == "ActiveOnly"));
            int max;
            if (int.TryParse((string)rq.Element("MaxReturned"), out max) && max > 0) found = found.Take(max);
            List<XElement> list = found.ToList();
            XElement rs = Status(rsName, rq, list.Count == 0 ? 1 : 0, "A query request did not find a matching object in QuickBooks");
            foreach (XElement r in list) rs.Add(new XElement(r));
            return rs;
        }

        private XElement Delete(XElement rq, string rsName, string name, ref bool changed)
        {
            bool txn = name != "ListDelRq";
            string type = (string)rq.Element(txn ? (name == "TxnVoidRq" ? "TxnVoidType" : "TxnDelType") : "ListDelType");
            string idName = txn ? "TxnID" : "ListID", id = (string)rq.Element(idName);
            XElement ret = Stored(type ?? "").FirstOrDefault(r => (string)r.Element(idName) == id);
            if (ret == null) return Status(rsName, rq, 3120, "Object \"" + id + "\" specified in the request cannot be found.");
            if (name == "TxnVoidRq")
            {
                // A voided transaction stays, with its amounts at zero.
                foreach (XElement e in ret.Descendants().Where(e => e.Name == "Amount" || e.Name == "Quantity").ToList()) e.Value = "0.00";
                ret.SetElementValue("Memo", "VOID: " + (string)ret.Element("Memo"));
                ret.SetElementValue("IsVoided", "true");
            }
            else ret.Remove();
            changed = true;
            XElement rs = Status(rsName, rq, 0, null);
            rs.Add(new XElement(txn ? (name == "TxnVoidRq" ? "TxnVoidType" : "TxnDelType") : "ListDelType", type), new XElement(idName, id));
            if (name != "TxnVoidRq") rs.Add(new XElement("TimeDeleted", Now()));
            return rs;
        }
    }
}
