/*
 * Repeats the invoice arithmetic on the device: the caller fills a MobileSalesRecordBase with
 * lines and gives its Tax code up to six tax lines. Tax.CalculateTax then writes Tax1..Tax6 on
 * each line, and AddTotals sums the lines. AddTotals reads those taxes, so it has to run after
 * CalculateTax, or the totals carry old or zero taxes. All rounding to cents goes through
 * FinRound, which breaks ties differently from Math.Round.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace SolveTia
{
    /// <summary>
    /// The device's copy of the desktop program's invoice arithmetic (SalesRecordBase, SalesLedRecord,
    /// TaxCodeBase, TaxItemLine): the lines of a mobile invoice, their totals and the six-tax
    /// calculation, so a technician sees the same totals the office will post.
    /// </summary>
    public static class MobileInventoryPartEnum
    {
        public enum MobileItemTypeEnum { None, Inventory, History, Billing }
        public enum MobilePartTypeEnum { None, Stock, Serial, Assembly }
    }

    public static class modMobileFinRound
    {
        /// <summary>Rounds to Dig places, a dropped first digit of 5 always away from zero (0.125 gives 0.13).</summary>
        public static double FinRound(double Amnt, int Dig)
        {
            // The nudge added for each Dig from 0 to 5; at Dig 2 it adds 0.001.
            double[] fact = { 0.1, 0.01, 0.001, 0.0001, 0.00001, 0 };
            // Only when plain rounding moved the value toward zero, since Math.Round breaks exact
            // ties to the even digit; && binds tighter than ||.
            if (Amnt > 0 && Math.Round(Amnt, Dig) < Amnt || Amnt < 0 && Math.Round(Amnt, Dig) > Amnt)
            {
                // The invariant culture makes '.' the separator; an exponent form such as "1E-05"
                // has none, so it is rounded unchanged.
                string sz = Amnt.ToString(CultureInfo.InvariantCulture);
                int pos = sz.IndexOf('.');
                // Checks the first dropped digit: for "0.125" at Dig 2, index 1+2+1 holds '5', so
                // 0.001 is added and 0.126 rounds to 0.13.
                if (pos >= 0 && pos + Dig + 1 < sz.Length && sz[pos + Dig + 1] == '5')
                    Amnt += Amnt > 0 ? fact[Dig] : -fact[Dig];
            }
            return Math.Round(Amnt, Dig);
        }
    }

    public class MobileSalesLedRecord
    {
        public string EntryID { get; set; } = "";
        public string Product { get; set; } = "";
        public string Description { get; set; } = "";
        /// <summary>
        /// Read by the tax code as "L" labor, "M"/"E" material, "A" agreement, "O"/"D"/"C" other,
        /// and "F" only when SalesTax is off.
        /// </summary>
        public string ProductType { get; set; } = "";
        /// <summary>
        /// A non-empty value makes this a repair line: it is taxed on Labor/Material/Other and is
        /// never shifted by the cent adjustment.
        /// </summary>
        public string Repair { get; set; } = "";
        public string Serial { get; set; } = "";
        public string Warehouse { get; set; } = "";
        public double Quantity { get; set; }
        public double Price { get; set; }
        public double Amount { get; set; }
        public double Cost { get; set; }
        public double DiscountPercentage { get; set; }
        public double Labor { get; set; }
        public double Material { get; set; }
        public double Other { get; set; }
        public double Tax1 { get; set; }
        public double Tax2 { get; set; }
        public double Tax3 { get; set; }
        public double Tax4 { get; set; }
        public double Tax5 { get; set; }
        public double Tax6 { get; set; }
        /// <summary>
        /// When false, CalculateTax writes zero into all six taxes of this line.
        /// </summary>
        public bool Taxed { get; set; }
        public bool IsFlatRate { get; set; }
        public bool PrintLine { get; set; }
        public MobileInventoryPartEnum.MobileItemTypeEnum ItemType { get; set; }
        public MobileInventoryPartEnum.MobilePartTypeEnum PartType { get; set; }

        /// <summary>
        /// t needs at least six elements; t[0] becomes Tax1.
        /// </summary>
        internal void SetTaxes(double[] t)
        {
            Tax1 = t[0]; Tax2 = t[1]; Tax3 = t[2]; Tax4 = t[3]; Tax5 = t[4]; Tax6 = t[5];
        }
    }

    public class MobileSalesTotals
    {
        public double SubTotal { get; set; }
        public double Tax { get; set; }
        public double Total { get; set; }
    }

    public class MobileTenderPaymentsBase { }

    public class MobileEquipmentBase { }

    public class MobileSalesRecordBase : IDisposable
    {
        public string Customer { get; set; } = "";
        public string Location { get; set; } = "";
        public string Invoice { get; set; } = "";
        public string InvoiceType { get; set; } = "";
        public string Department { get; set; } = "";
        public string Job { get; set; } = "";
        public string PriceCode { get; set; } = "";
        public DateTime DateEntered { get; set; }
        public DateTime InvoiceDate { get; set; }
        public double LaborCost { get; set; }
        /// <summary>
        /// Starts with no tax lines, in which case CalculateTax returns without changing any line.
        /// </summary>
        public MobileTaxCodeBase Tax { get; set; } = new MobileTaxCodeBase();
        public MobileTenderPaymentsBase PaymentsObject { get; set; }
        public MobileEquipmentBase EquipmentObject { get; set; }
        public List<MobileSalesLedRecord> Items { get; } = new List<MobileSalesLedRecord>();
        public MobileSalesTotals Totals { get; private set; } = new MobileSalesTotals();

        /// <summary>
        /// An index outside Items throws, just as the list itself does.
        /// </summary>
        public MobileSalesLedRecord this[int index] { get { return Items[index]; } }

        public void Add(MobileSalesLedRecord rec) { Items.Add(rec); }

        /// <summary>Sums the line amounts and their six taxes.</summary>
        public void AddTotals()
        {
            // Totals is replaced by a new object, so a reference taken earlier keeps the old
            // figures.
            var t = new MobileSalesTotals();
            t.SubTotal = Math.Round(Items.Sum(r => r.Amount), 2);
            t.Tax = Math.Round(Items.Sum(r => r.Tax1 + r.Tax2 + r.Tax3 + r.Tax4 + r.Tax5 + r.Tax6), 2);
            // Not rounded again; e.g. 10.004 and 5.003 give a SubTotal of 15.01, and a Tax of 1.05
            // makes the Total 16.06. With no items every figure is 0.
            t.Total = t.SubTotal + t.Tax;
            Totals = t;
        }

        /// <summary>
        /// Only empties Items; the tax code and totals are kept.
        /// </summary>
        public void Dispose() { Items.Clear(); }
    }

    public class MobileTaxItemLine
    {
        /// <summary>
        /// A percentage: 7.5 taxes 7.5 percent of the bases whose flags are set.
        /// </summary>
        public float Rate { get; set; }
        public bool Labor { get; set; }
        public bool Material { get; set; }
        public bool Other { get; set; }
        public bool Agreement { get; set; }
    }

    public class MobileTaxCodeBase
    {
        /// <summary>
        /// Position k holds the tax that fills Tax(k+1); only the first six are ever read.
        /// </summary>
        private readonly List<MobileTaxItemLine> m_Items = new List<MobileTaxItemLine>();

        /// <summary>
        /// When false, only "M", "E" and "F" lines are taxed, on Cost times Quantity.
        /// </summary>
        public bool SalesTax { get; set; } = true;
        public bool GSTPSTTax { get; set; }
        public bool PiggyBacked { get; set; }

        public void Add(MobileTaxItemLine line) { m_Items.Add(line); }

        /// <summary>The tax line i; a code has six, missing ones tax nothing.</summary>
        private MobileTaxItemLine Line(int i) { return i < m_Items.Count ? m_Items[i] : new MobileTaxItemLine(); }

        /// <summary>
        /// Fills Tax1..Tax6 of every taxed line. Each line's taxes are worked out alone, then each
        /// tax's line total is moved a cent at a time (lines without a repair, at most 20 passes)
        /// toward the same tax worked out once on the invoice's labor, material, other and
        /// agreement totals. Piggybacked taxes stack on the taxes before them. The desktop arithmetic
        /// has no flat-rate rounding switch; bRoundFlatRate changes nothing here.
        /// </summary>
        public void CalculateTax(ref MobileSalesRecordBase obj, bool bRoundFlatRate)
        {
            // With no tax lines, each item keeps whatever taxes it already had.
            if (m_Items.Count == 0) return;
            int n = obj.Items.Count;
            // Unrounded working tax for each tax and line; lineSum holds their running totals,
            // which the cent adjustment keeps in step.
            var tax = new double[6, n];
            var lineSum = new double[6];
            // For each tax, the sum of the earlier taxes over all lines; added only under SalesTax
            // and only when PiggyBacked.
            var piggy = new double[6];
            double nLabor = 0, nMat = 0, nOther = 0, nSA = 0;
            for (int L = 0; L < n; L++)
            {
                MobileSalesLedRecord rec = obj.Items[L];
                // Untaxed lines keep zeros and add nothing to the invoice bases.
                if (!rec.Taxed) continue;
                double[] t;
                if (SalesTax)
                {
                    t = LineTax(rec.Repair, rec.Amount, rec.Labor, rec.Material, rec.Other, rec.ProductType);
                    // Builds invoice-wide bases by the same product-type mapping that LineTax
                    // uses; "F" and unknown types add nothing.
                    if (rec.Repair.Length > 0) { nLabor += rec.Labor; nMat += rec.Material; nOther += rec.Other; }
                    else if (rec.ProductType == "L") nLabor += rec.Amount;
                    else if (rec.ProductType == "M" || rec.ProductType == "E") nMat += rec.Amount;
                    else if (rec.ProductType == "A") nSA += rec.Amount;
                    else if (rec.ProductType == "O" || rec.ProductType == "D" || rec.ProductType == "C") nOther += rec.Amount;
                    // Example: line taxes t=[1,2,...] add 1 to piggy[1] and 3 to piggy[2].
                    if (PiggyBacked)
                        for (int k = 1; k < 6; k++)
                            for (int j = 0; j < k; j++) piggy[k] += t[j];
                }
                else if (rec.ProductType == "M" || rec.ProductType == "E" || rec.ProductType == "F")
                {
                    // Cost times Quantity replaces the selling amount as the material base.
                    t = LineTax(rec.Repair, rec.Cost * rec.Quantity, 0, rec.Cost * rec.Quantity, 0, rec.ProductType);
                    nMat += rec.Cost * rec.Quantity;
                }
                else t = new double[6];
                for (int k = 0; k < 6; k++) { tax[k, L] = t[k]; lineSum[k] += t[k]; }
            }
            for (int k = 0; k < 6; k++)
            {
                MobileTaxItemLine line = Line(k);
                // The tax taken once on the invoice totals, which the line taxes are made to
                // match.
                double big = TaxLow(line.Rate, line, nLabor, nMat, nOther, nSA, piggy[k]);
                // Example: at 10%, three labor lines of 0.14 give 0.01 each, so lineSum is 0.03,
                // against 0.042, which rounds to 0.04. One cent is added to the first line, giving
                // 0.02, 0.01 and 0.01.
                for (int pass = 0; pass < 20 && Math.Round(big, 2) != Math.Round(lineSum[k], 2); pass++)
                    for (int L = 0; L < n; L++)
                    {
                        MobileSalesLedRecord rec = obj.Items[L];
                        // If every line is skipped, all 20 passes do nothing and the difference
                        // remains.
                        if (rec.Repair != "" || tax[k, L] == 0) continue;
                        // Chosen again before each step, so it can turn around if a step
                        // overshoots.
                        double step = lineSum[k] > big ? -0.01 : 0.01;
                        tax[k, L] += step;
                        lineSum[k] += step;
                        if (Math.Round(big, 2) == Math.Round(lineSum[k], 2)) break;
                    }
            }
            // Rounds to cents and writes every line, so untaxed lines get explicit zeros.
            for (int L = 0; L < n; L++)
            {
                var t = new double[6];
                for (int k = 0; k < 6; k++) t[k] = Math.Round(tax[k, L], 2);
                obj.Items[L].SetTaxes(t);
            }
        }

        /// <summary>The six taxes of one line: a repair line on its labor/material/other split, any other on its amount by product type.</summary>
        private double[] LineTax(string repair, double amount, double labor, double mat, double other, string pType)
        {
            var t = new double[6];
            // A zero amount gives no tax, even on a repair line with labor or material set.
            if (amount == 0) return t;
            double nL = labor, nM = mat, nO = other, nA = 0;
            // A non-repair line puts its whole amount into the single base its product type
            // selects.
            if (repair.Length == 0)
            {
                nL = pType == "L" ? amount : 0;
                nM = pType == "M" || pType == "E" ? amount : 0;
                nA = pType == "A" ? amount : 0;
                nO = pType == "O" || pType == "D" || pType == "C" ? amount : 0;
            }
            double stacked = 0;
            for (int k = 0; k < 6; k++)
            {
                // Example: piggybacked rates 5 and 7, both on labor, on 100 of labor give 5.00,
                // then (100+5)×7/100 = 7.35.
                t[k] = TaxLow(Math.Round(Line(k).Rate, 3), Line(k), nL, nM, nO, nA, stacked);
                if (PiggyBacked) stacked += t[k];
            }
            return t;
        }

        /// <summary>Rate percent of each base the line's flags allow, plus the stacked taxes; e.g. 200 labor at 7.5 gives 15.00.</summary>
        private static double TaxLow(double rate, MobileTaxItemLine line, double labor, double mat, double other, double sa, double piggy)
        {
            rate = Math.Round(rate, 5);
            // Earlier stacked taxes are added whatever this line's flags are.
            double sum = (line.Labor ? labor : 0) + (line.Material ? mat : 0) + (line.Other ? other : 0)
                + (line.Agreement ? sa : 0) + piggy;
            // Example: 200 labor at 7.5 is 15.00; the FinRound tie rule applies at the cent.
            return modMobileFinRound.FinRound(sum * rate / 100, 2);
        }
    }
}
