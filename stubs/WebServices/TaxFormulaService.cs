// Stand-in for the payroll tax-formula service (TeldaNex130001, http://prtax.ixvolor.com/) that
// SolveTia.TeldaNex and ObnoFen.TeldaNex call to download tax tables. It answers from the table
// file it is given: one formula a line, tab-separated "Name, Type, Formula, Key=Value;Key=Value"
// (e.g. Percentage=0.062). Uploads are refused.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;

namespace WebServices
{
    public class TaxFormulaService
    {
        static readonly XNamespace Ns = "http://prtax.ixvolor.com/";

        class Formula
        {
            public string Name, Text;
            public int Type;
            public List<KeyValuePair<string, string>> Pairs = new List<KeyValuePair<string, string>>();
        }

        readonly List<Formula> table = new List<Formula>();

        public TaxFormulaService(string path)
        {
            if (!File.Exists(path)) return;
            foreach (string line in File.ReadAllLines(path))
            {
                string[] f = line.Split('\t');
                if (f.Length < 3 || line.StartsWith("#")) continue;
                Formula formula = new Formula { Name = f[0], Type = int.Parse(f[1]), Text = f[2] };
                if (f.Length > 3)
                    foreach (string pair in f[3].Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries))
                        formula.Pairs.Add(new KeyValuePair<string, string>(pair.Substring(0, pair.IndexOf('=')), pair.Substring(pair.IndexOf('=') + 1)));
                table.Add(formula);
            }
        }

        public XElement Answer(string operation, XElement request)
        {
            string error = "Success";
            object result;
            IEnumerable<Formula> ofType = table.Where(x => x.Type.ToString() == SoapServer.Param(request, "iFormulaType"));
            switch (operation)
            {
                case "FormulaNames":
                    result = table.Select(x => new XElement(Ns + "string", x.Name));
                    break;
                case "FormulaNamesByType":
                    result = ofType.Select(x => new XElement(Ns + "string", x.Name));
                    break;
                case "FormulasByType":
                    result = ofType.Select(x => Write("TaxFormula130001", x));
                    break;
                case "Formula":
                    Formula found = table.FirstOrDefault(x => x.Name == SoapServer.Param(request, "szName"));
                    if (found == null)
                        error = "Formula not found: " + SoapServer.Param(request, "szName");
                    result = found == null ? null : Write(null, found).Elements();
                    break;
                case "UploadFormula":
                    error = "Upload refused";
                    result = "false";
                    break;
                default:
                    throw new SoapFault("Unknown operation " + operation);
            }
            return new XElement(Ns + (operation + "Response"),
                result == null ? null : new XElement(Ns + (operation + "Result"), result),
                new XElement(Ns + "szError", error));
        }

        static XElement Write(string name, Formula f)
        {
            return new XElement(Ns + (name ?? "Formula"),
                new XElement(Ns + "Name", f.Name),
                new XElement(Ns + "Type", f.Type),
                new XElement(Ns + "Formula", f.Text),
                new XElement(Ns + "NameValuePairs", f.Pairs.Select(p => new XElement(Ns + "TaxFormulaKeyValue130001",
                    new XElement(Ns + "Key", p.Key), new XElement(Ns + "Value", p.Value)))));
        }
    }
}
