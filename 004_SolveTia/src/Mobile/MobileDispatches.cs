using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using System.Xml.Serialization;

namespace SolveTia
{
    /// <summary>
    /// The technician's dispatches kept on the device (Dispatches.xml), the one being worked on, and
    /// the exchange of local changes with the company's server.
    /// </summary>
    [Serializable]
    public class MobileDispatches
    {
        public List<MobileDispatch> Dispatches { get; set; } = new List<MobileDispatch>();
        public string CurrentDispatchNumber { get; set; } = "";
        public string CurrentDispatchCounter { get; set; } = "";

        /// <summary>The open dispatch; saved as its number and counter.</summary>
        [XmlIgnore]
        public MobileDispatch CurrentDispatchObject { get; set; }

        /// <summary>The dispatch with this number and counter, or null.</summary>
        public MobileDispatch FindDispatch(string szDispatch, string szCounter)
        {
            return Dispatches.FirstOrDefault(d => d.Dispatch == szDispatch && d.Ctr == szCounter);
        }

        /// <summary>Dispatches with something the office hasn't had yet.</summary>
        private IEnumerable<MobileDispatch> Changed()
        {
            return Dispatches.Where(d => d.Modified || !string.IsNullOrEmpty(d.UnsentNotes)
                || (d.StatusEntries ?? new List<StatusEntry>()).Any(s => !s.Sent)
                || (d.Equipment ?? new List<EquipmentEntry>()).Any(q => q.Modified));
        }

        /// <summary>
        /// The DispatchMobileChangesRequest: for each changed dispatch its unsent status entries,
        /// unsent notes, edited equipment and, once complete, its invoice.
        /// </summary>
        public string BuildDispatchMobileChangesReqXML(string szTechID, string szWarehouse, bool bCompressResponse)
        {
            var msg = new XElement("escmsg", new XAttribute("action", "DispatchMobileChangesRequest"),
                new XElement("Tech", szTechID), new XElement("Warehouse", szWarehouse));
            if (bCompressResponse) msg.Add(new XAttribute("compress", "true"));
            var list = new XElement("Dispatches");
            foreach (MobileDispatch d in Changed())
            {
                var x = new XElement("Dispatch", new XElement("Dispatch", d.Dispatch), new XElement("Ctr", d.Ctr),
                    new XElement("Status", d.Status), new XElement("Notes", d.UnsentNotes), new XElement("Complete", d.Complete),
                    new XElement("StatusEntries", (d.StatusEntries ?? new List<StatusEntry>()).Where(s => !s.Sent).Select(s =>
                        new XElement("StatusEntry", new XElement("Status", s.Status), new XElement("Date", s.Date.ToString("s"))))),
                    new XElement("Equipment", (d.Equipment ?? new List<EquipmentEntry>()).Where(q => q.Modified).Select(EquipXML)));
                if (d.Complete)
                    x.Add(XElement.Parse("<Invoice>" + d.InvoiceXML() + "</Invoice>").Elements());
                list.Add(x);
            }
            msg.Add(list);
            return msg.ToString(SaveOptions.DisableFormatting);
        }

        private static XElement EquipXML(EquipmentEntry q)
        {
            return new XElement("Equip", typeof(EquipmentEntry).GetProperties().Where(p => p.PropertyType == typeof(string))
                .Select(p => new XElement(p.Name, p.GetValue(q))));
        }

        /// <summary>
        /// Applies the DispatchMobileChangesResponse. On Result "Success" what was sent is marked
        /// sent, the Notification texts are returned one a line, and the dispatches the reply
        /// carries (MobileDispatch elements) replace unchanged local copies or are added; otherwise
        /// szError gets the result and false is returned.
        /// </summary>
        public bool ProcessChangesResult(string szXML, ref string szError, ref string szNotifications)
        {
            szError = "";
            szNotifications = "";
            try
            {
                XElement reply = XElement.Parse(szXML);
                string szResult = clsXML.XElementToString(reply.Descendants("Result").FirstOrDefault());
                if (szResult != "Success")
                {
                    szError = szResult.Length == 0 ? "No result in the reply" : szResult;
                    return false;
                }
                foreach (MobileDispatch d in Changed().ToList())
                {
                    d.UnsentNotes = "";
                    d.Modified = false;
                    (d.StatusEntries ?? new List<StatusEntry>()).ForEach(s => s.Sent = true);
                    (d.Equipment ?? new List<EquipmentEntry>()).ForEach(q => q.Modified = false);
                }
                szNotifications = string.Join(Environment.NewLine, reply.Descendants("Notification").Select(x => x.Value));
                var ser = new XmlSerializer(typeof(MobileDispatch));
                foreach (XElement x in reply.Descendants("MobileDispatch").ToList())
                {
                    var d = (MobileDispatch)ser.Deserialize(x.CreateReader());
                    MobileDispatch old = FindDispatch(d.Dispatch, d.Ctr);
                    if (old != null && old.Modified) continue;
                    if (old != null) Dispatches[Dispatches.IndexOf(old)] = d; else Dispatches.Add(d);
                    if (old != null && old == CurrentDispatchObject) CurrentDispatchObject = d;
                }
                return true;
            }
            catch (Exception ex)
            {
                szError = ex.Message;
                return false;
            }
        }
    }
}
