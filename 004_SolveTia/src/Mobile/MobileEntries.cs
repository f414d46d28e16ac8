/*
 * Plain data holders whose string properties start as "" rather than null and whose lists start
 * empty, so a new entry can be written and read without null checks. The only behavior is
 * SaleEntry.SetRepair, which copies one unit's flat-rate amounts from the entry's own FRPTypes
 * list, and FRP.ToString, which supplies a list label. Entries carrying a ListID get a new Guid on
 * construction; when XmlSerializer reads one back, it sets properties after the constructor runs,
 * so the stored ListID replaces the generated one.
 */
using System;
using System.Collections.Generic;

namespace SolveTia
{
    /// <summary>
    /// The list entries of a mobile dispatch, invoice or quote, and the lists the company sends the
    /// device at login. All are kept in the device's XML files, so each is XML-serializable.
    /// </summary>
    [Serializable]
    public class SaleEntry
    {
        /// <summary>
        /// Identifies the entry independently of Part, so two lines for the same part stay
        /// distinct.
        /// </summary>
        public Guid ListID { get; set; } = Guid.NewGuid();
        public string Part { get; set; } = "";
        public string Description { get; set; } = "";
        public string Repair { get; set; } = "";
        public string Serial { get; set; } = "";
        public string SalesType { get; set; } = "";
        public string InvType { get; set; } = "";
        public string PartType { get; set; } = "";
        public string EPAType { get; set; } = "";
        public string JobClass { get; set; } = "";
        public double Quan { get; set; }
        public double Price { get; set; }
        public double PriceFromInventory { get; set; }
        public double Amount { get; set; }
        public double Usage { get; set; }
        public double DiscountPercent { get; set; }
        public double DiscountAmount { get; set; }
        public double FRPLab { get; set; }
        public double FRPMat { get; set; }
        public double FRPOther { get; set; }
        public bool Taxable { get; set; }
        /// <summary>
        /// Accepted and Print start true, so a new line is accepted and printed until cleared.
        /// </summary>
        public bool Accepted { get; set; } = true;
        public bool Print { get; set; } = true;
        public bool EnteredOffline { get; set; }
        public bool NeedsAttention { get; set; }
        /// <summary>
        /// The only list SetRepair searches; when it is empty, every repair choice leaves the three
        /// amounts at zero.
        /// </summary>
        public List<FRP> FRPTypes { get; set; } = new List<FRP>();

        /// <summary>
        /// Chooses the flat-rate repair named szRepair ("" or "None" for none) and takes its labor,
        /// material and other amounts for one unit.
        /// </summary>
        public void SetRepair(string szRepair)
        {
            // A null argument is stored as "", so Repair is never null afterwards.
            Repair = szRepair ?? "";
            // Uses an exact, case-sensitive match on RepType and takes the first match if names
            // repeat; when nothing matches, all three amounts below become 0.
            FRP objFRP = FRPTypes.Find(f => f.RepType == Repair);
            FRPLab = objFRP == null ? 0 : objFRP.Labor;
            FRPMat = objFRP == null ? 0 : objFRP.Material;
            // The "other" amount comes from MatlAddr; the repair's Total, Tax and Trip are not
            // copied.
            FRPOther = objFRP == null ? 0 : objFRP.MatlAddr;
        }
    }

    /// <summary>A flat-rate repair choice of a part; shown in lists by its label.</summary>
    [Serializable]
    public class FRP
    {
        public string RepType { get; set; } = "";
        public double Labor { get; set; }
        public double Material { get; set; }
        public double MatlAddr { get; set; }
        public double Total { get; set; }
        public int Tax { get; set; }
        public int Trip { get; set; }
        /// <summary>
        /// Lets a list bound to FRP objects show each repair by its RepType.
        /// </summary>
        public override string ToString() { return RepType; }
    }

    /// <summary>
    /// Has the same fields as MobileTaxItemLine, except that Rate is a double here and a float
    /// there.
    /// </summary>
    [Serializable]
    public class TaxEntry
    {
        public double Rate { get; set; }
        public bool Labor { get; set; }
        public bool Material { get; set; }
        public bool Other { get; set; }
        public bool Agreement { get; set; }
    }

    [Serializable]
    public class StatusEntry
    {
        public string Status { get; set; } = "";
        /// <summary>
        /// Sent in the changes request formatted with the sortable "s" pattern, which has no time
        /// zone.
        /// </summary>
        public DateTime Date { get; set; }
        /// <summary>
        /// Starts false, so a new entry goes out with every changes request until a successful
        /// reply marks it sent.
        /// </summary>
        public bool Sent { get; set; }
    }

    [Serializable]
    public class HistoryEntry
    {
        public Guid ListID { get; set; } = Guid.NewGuid();
        public string InvDate { get; set; } = "";
        public string Description { get; set; } = "";
    }

    [Serializable]
    public class EquipmentEntry
    {
        public Guid ListID { get; set; } = Guid.NewGuid();
        public string ID { get; set; } = "";
        public string Counter { get; set; } = "";
        public string Master { get; set; } = "";
        public string Source { get; set; } = "";
        public string Invoice { get; set; } = "";
        public string Code { get; set; } = "";
        public string Mfg { get; set; } = "";
        public string Model { get; set; } = "";
        public string EqType { get; set; } = "";
        public string Serial { get; set; } = "";
        public string SortCode { get; set; } = "";
        public string EquipLoc { get; set; } = "";
        public string Notes { get; set; } = "";
        public string SerAgrNo { get; set; } = "";
        public string Install { get; set; } = "";
        public string Warranty { get; set; } = "";
        public string Custom1 { get; set; } = "";
        public string Custom2 { get; set; } = "";
        public string Custom3 { get; set; } = "";
        public string Custom4 { get; set; } = "";
        public string Custom5 { get; set; } = "";
        public string Custom6 { get; set; } = "";
        public string Custom7 { get; set; } = "";
        public string Custom8 { get; set; } = "";
        public bool Attached { get; set; }
        /// <summary>
        /// Selects the entry for the changes request; the request writes only string properties, so
        /// ListID, Attached and Modified are never sent.
        /// </summary>
        public bool Modified { get; set; }
    }

    [Serializable]
    public class ServiceAgreementEntry
    {
        public string Number { get; set; } = "";
        public string Type { get; set; } = "";
        /// <summary>
        /// The agreement dates are kept as text and are never parsed here.
        /// </summary>
        public string ExpireDate { get; set; } = "";
        public string LastServiced { get; set; } = "";
        public string OriginalContract { get; set; } = "";
        public string RenewDate { get; set; } = "";
        public string LastPaid { get; set; } = "";
        public string NextService { get; set; } = "";
        public string Notes { get; set; } = "";
    }

    [Serializable]
    public class SubtasksEntry
    {
        public string Description { get; set; } = "";
    }

    [Serializable]
    public class AttachedDocumentEntry
    {
        public string ID { get; set; } = "";
        public string Name { get; set; } = "";
    }

    /// <summary>A technician of the company, as listed in the company settings.</summary>
    [Serializable]
    public class Tech
    {
        public string Number { get; set; } = "";
        public string Name { get; set; } = "";
    }

    /// <summary>A dispatch status code; Complete marks the codes that finish a call.</summary>
    [Serializable]
    public class StatusCodeEntry
    {
        public string Name { get; set; } = "";
        public bool Complete { get; set; }
    }

    /// <summary>An equipment custom field: its label, number, table and the values to pick from.</summary>
    [Serializable]
    public class clsCustomField
    {
        public string FldLabel { get; set; } = "";
        public string FldNum { get; set; } = "";
        public string TblName { get; set; } = "";
        /// <summary>
        /// The choices offered for this field; the list starts empty rather than null.
        /// </summary>
        public List<string> Values { get; set; } = new List<string>();
    }

    /// <summary>The details of another technician's dispatch that office mode edits.</summary>
    [Serializable]
    public class MobMgmtDispatch
    {
        public string Status { get; set; } = "";
        public string TechTime { get; set; } = "";
        public string Invoice { get; set; } = "";
        public string DispatchNotes { get; set; } = "";
    }
}
