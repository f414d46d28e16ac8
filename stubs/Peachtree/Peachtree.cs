// Stand-in for the Peachtree accounting program as 003_ObnoFen drives it through late binding
// (clsPeachtreeObject.vb): the application object, its CSV importer and exporter, and the
// "ESCComDLL.PeachtreeUtilities" helper that CreateObject makes. The company is a plain store of
// records per import/export object (a record maps field numbers to values), kept in an XML file.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml.Linq;

namespace PeachwServer
{
    /// <summary>The company's records, per object number (customers 4, sales journal 5, cash receipts 6 ...).</summary>
    public class Company
    {
        // Journals keep every row; lists replace the row with the same ID (field 0).
        private static readonly int[] Journals = { 1, 5, 6, 15, 27 };
        private readonly Dictionary<int, List<Dictionary<short, string>>> _objects = new Dictionary<int, List<Dictionary<short, string>>>();

        public Company(string dataFile, string name)
        {
            DataFile = dataFile;
            Name = name;
            if (File.Exists(dataFile))
                foreach (XElement o in XElement.Load(dataFile).Elements("Object"))
                    _objects[(int)o.Attribute("Id")] = o.Elements("Row").Select(r => r.Elements("F").ToDictionary(f => (short)(int)f.Attribute("Id"), f => f.Value)).ToList();
        }

        public string DataFile { get; private set; }
        public string Name { get; set; }

        public List<Dictionary<short, string>> Rows(int obj)
        {
            List<Dictionary<short, string>> rows;
            if (!_objects.TryGetValue(obj, out rows)) _objects[obj] = rows = new List<Dictionary<short, string>>();
            return rows;
        }

        public void Add(int obj, Dictionary<short, string> row)
        {
            List<Dictionary<short, string>> rows = Rows(obj);
            string id;
            if (!Journals.Contains(obj) && row.TryGetValue(0, out id))
            {
                Dictionary<short, string> old = rows.FirstOrDefault(r => r.ContainsKey(0) && string.Equals(r[0], id, StringComparison.OrdinalIgnoreCase));
                if (old != null) { foreach (KeyValuePair<short, string> kv in row) old[kv.Key] = kv.Value; return; }
            }
            rows.Add(row);
        }

        public void Save()
        {
            string dir = Path.GetDirectoryName(DataFile);
            if (!string.IsNullOrEmpty(dir)) Directory.CreateDirectory(dir);
            new XElement("Company", new XAttribute("Name", Name ?? ""),
                _objects.Select(o => new XElement("Object", new XAttribute("Id", o.Key),
                    o.Value.Select(r => new XElement("Row", r.Select(f => new XElement("F", new XAttribute("Id", f.Key), f.Value))))))).Save(DataFile);
        }
    }

    /// <summary>The accounting program's application object: creates importers and exporters over the open company.</summary>
    [ComVisible(true), ProgId("PeachwServer.Application")]
    public class Application
    {
        public Application()
            : this(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Peachtree", "company.xml"), "Sample Company") { }

        public Application(string dataFile, string companyName) { Company = new Company(dataFile, companyName); }

        public Company Company { get; private set; }

        public Importer CreateImporter(int obj) { return new Importer(Company, obj); }
        public Exporter CreateExporter(int obj) { return new Exporter(Company, obj); }
        public string CurrentCompanyName() { return Company.Name; }
        public DateTime SystemDate() { return DateTime.Today; }

        /// <summary>Twelve monthly periods of the calendar year; the current one holds today.</summary>
        public void GetAccountingPeriods(ref int PeriodsPerYear, ref int CurrentPeriod, ref DateTime[] FromDate, ref DateTime[] ToDate)
        {
            // Periods here are always the twelve calendar months of the system date's year, and
            // the current period is simply that date's month number. The real program takes its
            // periods from the company's fiscal year setup, which need not start in January.
            DateTime start = new DateTime(SystemDate().Year, 1, 1);
            PeriodsPerYear = 12;
            CurrentPeriod = SystemDate().Month;
            FromDate = new DateTime[12];
            ToDate = new DateTime[12];
            for (int i = 0; i < 12; i++)
            {
                FromDate[i] = start.AddMonths(i);
                ToDate[i] = start.AddMonths(i + 1).AddDays(-1);
            }
        }
    }

    internal static class Csv
    {
        public static List<string> Split(string line)
        {
            List<string> cells = new List<string>();
            StringBuilder cell = new StringBuilder();
            bool quoted = false;
            for (int i = 0; i < line.Length; i++)
            {
                char c = line[i];
                if (quoted)
                {
                    if (c == '"' && i + 1 < line.Length && line[i + 1] == '"') { cell.Append('"'); i++; }
                    else if (c == '"') quoted = false;
                    else cell.Append(c);
                }
                else if (c == '"') quoted = true;
                else if (c == ',') { cells.Add(cell.ToString()); cell.Clear(); }
                else cell.Append(c);
            }
            cells.Add(cell.ToString());
            return cells;
        }

        public static string Join(IEnumerable<string> cells)
        {
            return string.Join(",", cells.Select(c => c.IndexOfAny(new[] { ',', '"' }) >= 0 ? "\"" + c.Replace("\"", "\"\"") + "\"" : c));
        }
    }

    /// <summary>Reads a CSV file whose columns are the fields listed, and adds its rows to the company.</summary>
    public class Importer
    {
        private readonly Company _company;
        private readonly int _obj;
        private readonly List<short> _fields = new List<short>();
        private string _file;
        private bool _headers;

        internal Importer(Company company, int obj) { _company = company; _obj = obj; }

        public void ClearImportFieldList() { _fields.Clear(); }
        public void AddToImportFieldList(short field) { _fields.Add(field); }
        public void SetFileName(string file) { _file = file; }
        public void SetFileIncludesHeadersFlag(int flag) { _headers = flag != 0; }

        public void SetFileType(int type)
        {
            if (type != 0) throw new NotSupportedException("Only CSV files are imported.");
        }

        public void Import()
        {
            IEnumerable<string> lines = File.ReadAllLines(_file).Where(l => l.Length > 0);
            foreach (string line in _headers ? lines.Skip(1) : lines)
            {
                List<string> cells = Csv.Split(line);
                Dictionary<short, string> row = new Dictionary<short, string>();
                for (int i = 0; i < _fields.Count && i < cells.Count; i++) row[_fields[i]] = cells[i];
                _company.Add(_obj, row);
            }
            _company.Save();
        }
    }

    /// <summary>Writes the company's rows of one object to a CSV file: the fields listed, filtered and sorted.</summary>
    public class Exporter
    {
        private readonly Company _company;
        private readonly int _obj;
        private readonly List<short> _fields = new List<short>();
        private readonly List<Func<Dictionary<short, string>, bool>> _filters = new List<Func<Dictionary<short, string>, bool>>();
        private readonly List<short> _sort = new List<short>();
        private string _file;
        private bool _headers;
        private int _exists = 1;

        internal Exporter(Company company, int obj) { _company = company; _obj = obj; }

        public void ClearExportFieldList() { _fields.Clear(); }
        public void AddToExportFieldList(short field) { _fields.Add(field); }
        public void SetFileName(string file) { _file = file; }
        public void SetIncludeHeadersFlag(int flag) { _headers = flag != 0; }
        public void SetSortField(short field) { _sort.Add(field); }
        /// <summary>0/1 overwrite, 2/3 append, 4 leave an existing file alone.</summary>
        public void SetFileExistsOption(int option) { _exists = option; }

        public void SetFileType(int type)
        {
            if (type != 0) throw new NotSupportedException("Only CSV files are exported.");
        }

        // The field a filter number looks at: each list's filter 0 is its ID (field 0); the
        // journals' filters are mapped by name (sales journal: invoice number, customer ID;
        // general journal: reference). Other filters (active flags and the like) pass every row.
        private short? FilterField(short filter)
        {
            if (_obj == 5) return filter == 0 ? (short?)2 : filter == 1 ? (short?)0 : null;
            if (_obj == 15) return filter == 0 ? (short?)1 : null;
            return filter == 0 ? (short?)0 : null;
        }

        /// <summary>Operation: 0 range (from..to), 1 equal to, 2 mask (* and ?), 3 all, 4 not equal to.</summary>
        public void SetFilterValue(short filter, int operation, object from, object to)
        {
            short? field = FilterField(filter);
            if (field == null || operation == 3) return;
            string f = Convert.ToString(from, CultureInfo.InvariantCulture) ?? "", t = Convert.ToString(to, CultureInfo.InvariantCulture) ?? "";
            Func<string, bool> test;
            switch (operation)
            {
                case 0: test = v => (f == "" || string.Compare(v, f, StringComparison.OrdinalIgnoreCase) >= 0) && (t == "" || string.Compare(v, t, StringComparison.OrdinalIgnoreCase) <= 0); break;
                case 1: test = v => string.Equals(v, f, StringComparison.OrdinalIgnoreCase); break;
                case 2: Regex re = new Regex("^" + Regex.Escape(f).Replace("\\*", ".*").Replace("\\?", ".") + "$", RegexOptions.IgnoreCase); test = v => re.IsMatch(v); break;
                case 4: test = v => !string.Equals(v, f, StringComparison.OrdinalIgnoreCase); break;
                default: throw new ArgumentOutOfRangeException("operation");
            }
            _filters.Add(r => { string v; return test(r.TryGetValue(field.Value, out v) ? v : ""); });
        }

        public void Export()
        {
            if (_exists == 4 && File.Exists(_file)) return;
            IEnumerable<Dictionary<short, string>> rows = _company.Rows(_obj).Where(r => _filters.All(f => f(r)));
            foreach (short s in Enumerable.Reverse(_sort))
            {
                short field = s;
                rows = rows.OrderBy(r => { string v; return r.TryGetValue(field, out v) ? v : ""; }, StringComparer.OrdinalIgnoreCase);
            }
            List<string> lines = new List<string>();
            // The heading line calls each column "Field " plus its number, while the real program
            // writes the field names there.
            if (_headers) lines.Add(Csv.Join(_fields.Select(f => "Field " + f)));
            foreach (Dictionary<short, string> r in rows)
                lines.Add(Csv.Join(_fields.Select(f => { string v; return r.TryGetValue(f, out v) ? v : ""; })));
            if (_exists == 2 || _exists == 3) File.AppendAllLines(_file, lines); else File.WriteAllLines(_file, lines);
        }
    }
}

namespace ESCComDLL
{
    using PeachwServer;

    /// <summary>Reads overdue invoices out of the accounting program's sales and cash receipts journals.</summary>
    [ComVisible(true), ProgId("ESCComDLL.PeachtreeUtilities")]
    public class PeachtreeUtilities
    {
        /// <summary>The application object to read from.</summary>
        public object PeachtreeObject { get; set; }

        private static DateTime Date(string s)
        {
            DateTime d;
            return DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, out d) || DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out d) ? d : DateTime.MinValue;
        }

        private static double Num(Dictionary<short, string> r, short field)
        {
            string s;
            double d;
            return r.TryGetValue(field, out s) && double.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, out d) ? d : 0;
        }

        /// <summary>
        /// Invoices of the customer (all customers when empty) whose due date lies more than the
        /// given days before the program's date and that aren't fully paid: one array slot each.
        /// The amount is the invoice's A/R amount; applied payments are the cash receipts rows that
        /// name the invoice.
        /// </summary>
        public void GetOverdueInvoices(string CustomerIDServer, int MinimumDaysOverdue, ref DateTime[] DueDate, ref string[] InvoiceNo, ref string[] CustomerName,
            ref double[] TransactionAmount, ref string[] CustomerID, ref int[] PostOrder, ref double[] AppliedPaymentsAmount, ref DateTime[] TransactionDate, ref bool[] IsBegBal)
        {
            Application app = (Application)PeachtreeObject;
            DateTime today = app.SystemDate();
            var receipts = app.Company.Rows(6);
            var found = new List<Tuple<Dictionary<short, string>, double, int>>();
            int order = 0;
            foreach (var inv in app.Company.Rows(5).Where(r => r.ContainsKey(2)).GroupBy(r => r[2] + "\t" + (r.ContainsKey(0) ? r[0] : "")))
            {
                Dictionary<short, string> first = inv.First();
                order++;
                string cust = first.ContainsKey(0) ? first[0] : "";
                if (!string.IsNullOrEmpty(CustomerIDServer) && !string.Equals(cust, CustomerIDServer, StringComparison.OrdinalIgnoreCase)) continue;
                if (Date(first.ContainsKey(18) ? first[18] : "").AddDays(MinimumDaysOverdue) >= today) continue;
                double applied = receipts.Where(r => r.ContainsKey(16) && r[16] == first[2] && (!r.ContainsKey(1) || string.Equals(r[1], cust, StringComparison.OrdinalIgnoreCase))).Sum(r => Num(r, 24));
                if (Math.Round(Num(first, 24) - applied, 2) <= 0) continue;
                found.Add(Tuple.Create(first, applied, order));
            }
            int n = found.Count;
            DueDate = new DateTime[n]; InvoiceNo = new string[n]; CustomerName = new string[n]; TransactionAmount = new double[n]; CustomerID = new string[n];
            PostOrder = new int[n]; AppliedPaymentsAmount = new double[n]; TransactionDate = new DateTime[n]; IsBegBal = new bool[n];
            for (int i = 0; i < n; i++)
            {
                Dictionary<short, string> r = found[i].Item1;
                string s;
                DueDate[i] = Date(r.TryGetValue(18, out s) ? s : "");
                InvoiceNo[i] = r[2];
                CustomerName[i] = r.TryGetValue(1, out s) ? s : "";
                TransactionAmount[i] = Num(r, 24);
                CustomerID[i] = r.TryGetValue(0, out s) ? s : "";
                PostOrder[i] = found[i].Item3;
                AppliedPaymentsAmount[i] = found[i].Item2;
                TransactionDate[i] = Date(r.TryGetValue(3, out s) ? s : "");
                IsBegBal[i] = r.TryGetValue(30, out s) && (s == "TRUE" || s == "True" || s == "1" || s == "-1");
            }
        }
    }
}
