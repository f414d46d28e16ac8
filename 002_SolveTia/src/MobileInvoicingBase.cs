using System;
using System.Collections.Generic;
using System.Text;
using System.ComponentModel;

namespace SolveTia
{
    /// <summary>
    /// This provides the Sales Commit functionality for the mobile application.
    /// </summary>
    [Serializable]
    public class MobileInvoicingBase : IComparable
    {
        #region Private Members

        /// <summary>
        /// Every string field starts as "" to match its DefaultValue(""), so an untouched field is
        /// not written out when serialized.
        /// </summary>
        protected string m_szCustNo = "";
        protected string m_szLocNo = "";
        protected string m_szLocName = "";
        protected string m_szInvoice = "";
        protected string m_szWarehouse = "";
        protected double m_dblLaborRate = 0.0;
        protected double m_dblHelperRate = 0.0;
        protected bool m_bRoundFlatRate = false;
        protected string m_szPriceCode = "";
        protected double m_dblDiscount = 0.0;
        protected string m_szINotes = "";
        protected bool m_bPiggy = false;
        protected bool m_bGSTPSTTax = false;
        protected bool m_bSalesModified = false;
        protected double m_dblSalesTotal = 0;
        protected double m_dblSalesTotalTax = 0;
        protected double m_dblSalesGSTTax = 0;
        protected double m_dblSalesPSTTax = 0;
        protected double m_dblSalesDiscountTotal = 0;
        protected bool m_bInvoiceReadOnly = false;
        protected string m_szInvoiceType = "";
        protected string m_szTerms = "";
        protected string m_szDefaultInvoiceEmail = "";
        protected string m_szPO = "";
        protected string m_szPromDate = "";
        protected string m_szPromTime = "";
        protected string m_szAgreement = "";
        private string m_szMWOrder = "";
        private string m_szNotification = "";
        protected string m_szAuthSigCap = "";

        /// <summary>
        /// This is set by FindSale and by the CurrentSaleEntry setter, and DeleteCurrentSale acts
        /// on it.
        /// </summary>
        protected SaleEntry m_objCurrentSaleEntry;
        /// <summary>
        /// NullEmptyCollections can set these lists to null, and after that the methods that loop
        /// over them or add to them throw NullReferenceException.
        /// </summary>
        protected List<PaymentEntry> m_listPayments = new List<PaymentEntry>();
        protected List<SaleEntry> m_listSales = new List<SaleEntry>();
        protected List<TaxEntry> m_listTaxes = new List<TaxEntry>();

        /// <summary>
        /// This field is rebuilt on every CalculateSalesTotals call, and the previous instance is
        /// disposed first.
        /// </summary>
        private MobileSalesRecordBase m_objInvoice = null;
        protected bool m_bEmailInvoice = false;
        protected string m_szInvoiceEmailAddress = "";
        protected string m_szInvoiceEmailSubject = "";
        protected string m_szInvoiceEmailMessage = "";
        #endregion

        #region Public Members
        /// <summary>
        /// The customer number this invoice is for.
        /// </summary>
        [DefaultValue("")]
        public string CustNo
        {
            get { return m_szCustNo; }
            set { m_szCustNo = value; }
        }

        /// <summary>
        /// The location number this invoice is for.
        /// </summary>
        [DefaultValue("")]
        public string LocNo
        {
            get { return m_szLocNo; }
            set { m_szLocNo = value; }
        }

        /// <summary>
        /// The location name this invoice is for.
        /// </summary>
        [DefaultValue("")]
        public string LocName
        {
            get { return m_szLocName; }
            set { m_szLocName = value; }
        }

        /// <summary>
        /// The invoice number used for this invoice.
        /// </summary>
        [DefaultValue("")]
        public string Invoice
        {
            get { return m_szInvoice; }
            set { m_szInvoice = value; }
        }

        /// <summary>
        /// The warehouse this sale will be put out of.
        /// </summary>
        [DefaultValue("")]
        public string Warehouse
        {
            get { return m_szWarehouse; }
            set { m_szWarehouse = value; }
        }

        /// <summary>
        /// The labor rate used in calculating any flat rate repairs for this invoice.
        /// </summary>
        [DefaultValue(0.00)]
        public double LaborRate
        {
            get { return m_dblLaborRate; }
            set { m_dblLaborRate = value; }
        }

        /// <summary>
        /// The helper rate used in calculating any flat rate repairs for this invoice.
        /// </summary>
        [DefaultValue(0.00)]
        public double HelperRate
        {
            get { return m_dblHelperRate; }
            set { m_dblHelperRate = value; }
        }

        /// <summary>
        /// A boolean value indicating whether to round the flat rates on this invoice.
        /// </summary>
        [DefaultValue(false)]
        public bool RoundFlatRate
        {
            get { return m_bRoundFlatRate; }
            set { m_bRoundFlatRate = value; }
        }

        /// <summary>
        /// The price code the choices available for this invoice are dependent upon.
        /// </summary>
        [DefaultValue("")]
        public string PriceCode
        {
            get { return m_szPriceCode; }
            set { m_szPriceCode = value; }
        }

        /// <summary>
        /// The discount for the invoice.
        /// </summary>
        [DefaultValue(0.00)]
        public double Discount
        {
            get { return m_dblDiscount; }
            set { m_dblDiscount = value; }
        }

        /// <summary>
        /// Notes that are printed at the top of the printed invoice.
        /// </summary>
        [DefaultValue("")]
        public string INotes
        {
            get { return m_szINotes; }
            set { m_szINotes = value; }
        }

        /// <summary>
        /// A value indicating whether this invoice is piggybacked or not.
        /// </summary>
        [DefaultValue(false)]
        public bool Piggy
        {
            get { return m_bPiggy; }
            set { m_bPiggy = value; }
        }

        /// <summary>
        /// A value indicating whether the GST/PST tax method is used for calculating taxes or not.
        /// </summary>
        [DefaultValue(false)]
        public bool GSTPSTTax
        {
            get { return m_bGSTPSTTax; }
            set { m_bGSTPSTTax = value; }
        }

        /// <summary>
        /// A value indicating whether or not the sales items have been modified since the last tax
        /// calculations were run.
        /// </summary>
        [DefaultValue(false)]
        public bool SalesModified
        {
            get { return m_bSalesModified; }
            set { m_bSalesModified = value; }
        }

        /// <summary>
        /// The total value of the sales entries.
        /// </summary>
        [DefaultValue(0.00)]
        public double SalesTotal
        {
            get { return m_dblSalesTotal; }
            set { m_dblSalesTotal = value; }
        }

        /// <summary>
        /// The total tax on the sales entries.
        /// </summary>
        [DefaultValue(0.00)]
        public double SalesTotalTax
        {
            get { return m_dblSalesTotalTax; }
            set { m_dblSalesTotalTax = value; }
        }

        /// <summary>
        /// The total GST tax on the sales entries.
        /// </summary>
        [DefaultValue(0.00)]
        public double SalesGSTTax
        {
            get { return m_dblSalesGSTTax; }
            set { m_dblSalesGSTTax = value; }
        }


        /// <summary>
        /// The total PST tax on the sales entries.
        /// </summary>
        [DefaultValue(0.00)]
        public double SalesPSTTax
        {
            get { return m_dblSalesPSTTax; }
            set { m_dblSalesPSTTax = value; }
        }


        /// <summary>
        /// The total discount on the sales entries.
        /// </summary>
        [DefaultValue(0.00)]
        public double SalesDiscountTotal
        {
            get { return m_dblSalesDiscountTotal; }
            set { m_dblSalesDiscountTotal = value; }
        }

        /// <summary>
        /// A value indicating whether this invoice is loaded in read-only mode or not.
        /// </summary>
        [DefaultValue(false)]
        public bool InvoiceReadOnly
        {
            get { return m_bInvoiceReadOnly; }
            set { m_bInvoiceReadOnly = value; }
        }

        /// <summary>
        /// This is the type of the invoice.
        /// Possible values are GL, CO, AR, BI, OE, OT
        /// </summary>
        [DefaultValue("")]
        public string InvoiceType
        {
            get { return m_szInvoiceType; }
            set { m_szInvoiceType = value; }
        }

        /// <summary>
        /// This is an optional value having to do with volume sales item terms.
        /// </summary>
        [DefaultValue("")]
        public string Terms
        {
            get { return m_szTerms; }
            set { m_szTerms = value; }
        }
        /// <summary>
        /// This is an default invoice email address.
        /// </summary>
        [DefaultValue("")]
        public string DefaultInvoiceEmail
        {
            get { return m_szDefaultInvoiceEmail; }
            set { m_szDefaultInvoiceEmail = value; }
        }
        /// <summary>
        /// this is the purchase order number entered into the invoice.
        /// </summary>
        [DefaultValue("")]
        public string PO
        {
            get { return m_szPO; }
            set { m_szPO = value; }
        }

        /// <summary>
        /// The promised date on the invoice.
        /// </summary>
        [DefaultValue("")]
        public string PromDate
        {
            get { return m_szPromDate; }
            set { m_szPromDate = value; }
        }

        /// <summary>
        /// The promised time on the invoice.
        /// </summary>
        [DefaultValue("")]
        public string PromTime
        {
            get { return m_szPromTime; }
            set { m_szPromTime = value; }
        }

        /// <summary>
        /// The optional value for contract number
        /// </summary>
        [DefaultValue("")]
        public string Agreement
        {
            get { return m_szAgreement; }
            set { m_szAgreement = value; }
        }

        /// <summary>
        /// MWO associated with this invoice/quote
        /// </summary>
        [DefaultValue("")]
        public string MWOrder
        {
            get { return m_szMWOrder; }
            set { m_szMWOrder = value; }
        }

        /// <summary>
        /// MWO notification associated with this invoice/quote
        /// </summary>
        [DefaultValue("")]
        public string Notification
        {
            get { return m_szNotification; }
            set { m_szNotification = value; }
        }

        /// <summary>
        /// This method is used to set any collection properties that contain no values, to null values
        /// such that the serializer will skip over them.
        /// </summary>
        public virtual void NullEmptyCollections()
        {
            // Call this only just before serializing. The payment helpers, AddSale, FindSale and
            // CalculateSalesTotals all assume these lists are not null.
            if ((m_listPayments != null) &&
                (m_listPayments.Count == 0))
                m_listPayments = null;

            if ((m_listSales != null) &&
                (m_listSales.Count == 0))
                m_listSales = null;

            if ((m_listTaxes != null) &&
                (m_listTaxes.Count == 0))
                m_listTaxes = null;
        }

        /// <summary>
        /// String holding the authorization signature captured for this invoice.
        /// </summary>
        [DefaultValue("")]
        public string AuthSigCap
        {
            get { return m_szAuthSigCap; }
            set { m_szAuthSigCap = value; }
        }

        /// <summary>
        /// The HTML text of the authorization signature contract that is shown when the authorization signature
        /// is performed for this contract.
        /// </summary>
        [DefaultValue("")]
        public string AuthorizationSignatureContractText { get; set; }

        /// <summary>
        /// The label used for the authorization signature contract.
        /// </summary>
        [DefaultValue("")]
        public string AuthorizationSignatureContractLabel { get; set; }

        /// <summary>
        /// The HTML text of the acceptance signature contract that is shown when the acceptance signature
        /// is performed for this contract.
        /// </summary>
        [DefaultValue("")]
        public string AcceptanceSignatureContractText { get; set; }

        /// <summary>
        /// The label used for the acceptance signature contract.
        /// </summary>
        [DefaultValue("")]
        public string AcceptanceSignatureContractLabel { get; set; }

        #region Payments
        /// <summary>
        /// This property is the accessor for the list of payments.
        /// </summary>
        [DefaultValue(null)]
        public List<PaymentEntry> Payments
        {
            get { return m_listPayments; }
            set { m_listPayments = value; }
        }

        /// <summary>
        /// This method can be used to determin whether there were any amounts entered in any of the payment entries
        /// or not.
        /// </summary>
        /// <returns>A boolean value indicating whether there was a payment amount entered.</returns>
        public bool IsPaymentEntered()
        {
            // Only a positive amount counts as entered, so zero or negative amounts return false.
            // This throws if Payments is null.
            foreach (PaymentEntry objEntry in m_listPayments)
            {
                if (objEntry.Amount > 0)
                    return true;
            }
            return false;
        }

        /// <summary>
        /// This finds the first entry of the given type, or creates and adds one. A read through
        /// GetCashPayment and the other helpers can therefore grow the Payments list.
        /// </summary>
        private PaymentEntry GetPayment(PaymentEntry.PaymentType eType)
        {
            // If we don't already have a payment entry of this type, then add one.
            foreach (PaymentEntry objEntry in m_listPayments)
            {
                if (objEntry.Type == eType)
                    return objEntry;
            }
            PaymentEntry objCashEntry = new PaymentEntry();
            objCashEntry.Type = eType;
            m_listPayments.Add(objCashEntry);
            return objCashEntry;
        }

        /// <summary>
        /// Returns the cash payment entry.
        /// </summary>
        /// <returns>The cash payment entry.</returns>
        public PaymentEntry GetCashPayment()
        {
            return GetPayment(PaymentEntry.PaymentType.Cash);
        }

        /// <summary>
        /// This method provides access to the Credit Card Payment entry.
        /// </summary>
        /// <returns>The credit payment entry.</returns>
        public PaymentEntry GetCreditPayment()
        {
            return GetPayment(PaymentEntry.PaymentType.Credit);
        }

        /// <summary>
        /// This method provides access to the Check Payment entry.
        /// </summary>
        /// <returns>The check payment entry.</returns>
        public PaymentEntry GetCheckPayment()
        {
            return GetPayment(PaymentEntry.PaymentType.Check);
        }

        /// <summary>
        /// This method returns the total payment amount (cash + all other payment types)
        /// </summary>
        /// <returns>The total of all payments.</returns>
        public double PaymentTotal()
        {
            // Calling this adds any missing cash, credit or check entries with zero amounts, so
            // the payments list always holds all three types afterwards.
            return GetCashPayment().Amount + GetCreditPayment().Amount + GetCheckPayment().Amount;
        }
        #endregion
        #region Sales Entries
        /// <summary>
        /// This property is the accessor for the sale entries list.
        /// </summary>
        [DefaultValue(null)]
        public List<SaleEntry> Sales
        {
            get { return m_listSales; }
            set { m_listSales = value; }
        }

        /// <summary>
        /// This property is the accessor for the current sale entry.
        /// </summary>
        public SaleEntry CurrentSaleEntry
        {
            get { return m_objCurrentSaleEntry; }
            set { m_objCurrentSaleEntry = value; }
        }

        /// <summary>
        /// This method adds the specified sale entry to the list of sale entries.
        /// </summary>
        /// <param name="objEntry">The sale entry to add.</param>
        public void AddSale(SaleEntry objEntry)
        {
            m_listSales.Add(objEntry);
        }

        /// <summary>
        /// This method deletes the current selected sale.
        /// </summary>
        public void DeleteCurrentSale()
        {
            // The entry stays in m_objCurrentSaleEntry after it is removed, so a second call does
            // nothing, because Remove returns false.
            if (m_objCurrentSaleEntry == null)
                return;
            m_listSales.Remove(m_objCurrentSaleEntry);
        }

        /// <summary>
        /// This method finds a sale entry based upon the guid.
        /// </summary>
        /// <param name="guidListID">The GUID to find the sale for.</param>
        /// <returns>A boolean value determining whether the entry was found or not.</returns>
        public bool FindSale(Guid guidListID)
        {
            // On a match this also changes CurrentSaleEntry, which CalculateSalesTotals relies on
            // when it writes amounts back.
            foreach (SaleEntry objEntry in m_listSales)
            {
                if (objEntry.ListID == guidListID)
                {
                    m_objCurrentSaleEntry = objEntry;
                    return true;
                }
            }
            return false;
        }
        /// <summary>
        /// This method can be used to check whether any of the sale items had any items entered that 
        /// were entered offline using XML Sync.
        /// </summary>
        /// <returns>A boolean value indicating whether there were any items entered offline.</returns>
        public bool SaleItemEnteredOffline()
        {
            foreach (SaleEntry objEntry in m_listSales)
            {
                if (objEntry.EnteredOffline)
                    return true;
            }
            return false;
        }
        /// <summary>
        /// This method can be used to check whether any of the sale items had any items requiring attention
        /// in this entry.
        /// </summary>
        /// <returns>A boolean value indicating whether there were any items requiring attention.</returns>
        public bool SaleItemNeedsAttention()
        {
            foreach (SaleEntry objEntry in m_listSales)
            {
                if (objEntry.NeedsAttention)
                    return true;
            }
            return false;
        }
        #endregion
        #region Calculations

        /// <summary>
        /// This method is used to tell the mobile code base that the sales data has changed and needs
        /// to be recalculated.
        /// </summary>
        public void CalculateSalesTotals()
        {
            // This rebuilds a fresh tax calculator from the Taxes list on every call, so edits to
            // the tax entries take effect at the next recalculation.
            MobileTaxCodeBase objTaxes = new MobileTaxCodeBase();
            objTaxes.PiggyBacked = m_bPiggy;
            objTaxes.GSTPSTTax = m_bGSTPSTTax;

            foreach (TaxEntry objEntry in m_listTaxes)
            {
                MobileTaxItemLine objItemLine = new MobileTaxItemLine();
                objItemLine.Agreement = objEntry.Agreement;
                objItemLine.Labor = objEntry.Labor;
                objItemLine.Material = objEntry.Material;
                objItemLine.Other = objEntry.Other;
                // The rate is narrowed to float here, which can lose precision compared with the
                // double held on the tax entry.
                objItemLine.Rate = (float)objEntry.Rate;
                objTaxes.Add(objItemLine);
            }

            MobileTenderPaymentsBase objTender = new MobileTenderPaymentsBase();
            MobileEquipmentBase objEquipment = new MobileEquipmentBase();

            // Clear out the invoice object.
            if (m_objInvoice != null)
            {
                m_objInvoice.Dispose();
                m_objInvoice = null;
            }

            // Create an invoice object to run the sales transaction on
            m_objInvoice = new MobileSalesRecordBase();
            m_objInvoice.Tax = objTaxes;
            m_objInvoice.PaymentsObject = objTender;
            m_objInvoice.EquipmentObject = objEquipment;
            m_objInvoice.Customer = m_szCustNo;
            m_objInvoice.DateEntered = DateTime.Now;
            m_objInvoice.Department = "";
            m_objInvoice.Invoice = m_szInvoice;
            m_objInvoice.InvoiceDate = DateTime.Now;
            m_objInvoice.InvoiceType = "";
            m_objInvoice.Job = "";
            m_objInvoice.LaborCost = m_dblLaborRate;
            m_objInvoice.Location = m_szLocNo;
            m_objInvoice.PriceCode = m_szPriceCode;

            #region Add Items
            foreach (SaleEntry objSale in m_listSales)
            {
                // Sale lines that are not accepted are left out of all totals and taxes, although
                // InvoiceXML still sends them with Accepted=False.
                if (objSale.Accepted)
                {
                    MobileSalesLedRecord objRecord = new MobileSalesLedRecord();
                    objRecord.EntryID = objSale.ListID.ToString();
                    // A line with any flat-rate types is treated as flat rate. SetRepair is called
                    // with the line's own current repair, which re-applies that repair's values
                    // before they are copied below.
                    if (objSale.FRPTypes.Count > 0)
                    {
                        objRecord.IsFlatRate = true;
                        objSale.SetRepair(objSale.Repair);
                    }
                    else
                    {
                        objRecord.IsFlatRate = false;
                    }

                    objRecord.Amount = objSale.Amount;
                    objRecord.Description = objSale.Description;
                    objRecord.DiscountPercentage = objSale.DiscountPercent;
                    objRecord.Price = objSale.Price;
                    objRecord.PrintLine = false;
                    objRecord.Product = objSale.Part;
                    // Sales type "H" is sent to the tax engine as "L", so it is taxed like labor.
                    objRecord.ProductType = objSale.SalesType == "H" ? "L" : objSale.SalesType;
                    objRecord.Quantity = objSale.Quan;
                    objRecord.Repair = objSale.Repair;
                    objRecord.Serial = objSale.Serial;
                    objRecord.Taxed = objSale.Taxable;
                    objRecord.Warehouse = m_szWarehouse;
                    // An unrecognised InvType or PartType leaves the value at None, because of the
                    // default set just before each switch.
                    objRecord.ItemType = MobileInventoryPartEnum.MobileItemTypeEnum.None;
                    switch (objSale.InvType)
                    {
                        case "I":
                            objRecord.ItemType = MobileInventoryPartEnum.MobileItemTypeEnum.Inventory;
                            break;
                        case "P":
                            objRecord.ItemType = MobileInventoryPartEnum.MobileItemTypeEnum.History;
                            break;
                        case "B":
                            objRecord.ItemType = MobileInventoryPartEnum.MobileItemTypeEnum.Billing;
                            break;
                    }

                    objRecord.PartType = MobileInventoryPartEnum.MobilePartTypeEnum.None;
                    switch (objSale.PartType)
                    {
                        case "Stock":
                            objRecord.PartType = MobileInventoryPartEnum.MobilePartTypeEnum.Stock;
                            break;
                        case "Serial":
                            objRecord.PartType = MobileInventoryPartEnum.MobilePartTypeEnum.Serial;
                            break;
                        case "Assembly":
                            objRecord.PartType = MobileInventoryPartEnum.MobilePartTypeEnum.Assembly;
                            break;
                    }

                    // The flat-rate labor, material and other amounts are scaled by quantity. For
                    // example, FRPLab 40 with Quan 2 gives Labor 80. An empty repair or "None"
                    // leaves these at their defaults.
                    if ((!String.IsNullOrEmpty(objSale.Repair)) && ( objSale.Repair != "None" ))
                    {
                        objRecord.Labor = objSale.FRPLab * objSale.Quan;
                        objRecord.Material = objSale.FRPMat * objSale.Quan;
                        objRecord.Other = objSale.FRPOther * objSale.Quan;
                    }
                    m_objInvoice.Add(objRecord);
                }
            }
            #endregion

            // Totals are added, taxes are calculated, and totals are added again. The second
            // AddTotals picks up the per-line tax that CalculateTax wrote.
            m_objInvoice.AddTotals();
            m_objInvoice.Tax.CalculateTax(ref m_objInvoice, m_bRoundFlatRate);
            m_objInvoice.AddTotals();
            double dblTaxTotal = 0, dblGSTTotal = 0, dblPSTTotal = 0;
            #region Calculate Tax

            // We need to break out the total tax into three different tax types
            // as in the previous 2.0 gateway requests.  This is so the sales records
            // can be printed properly (reflecting the breakdown of the tax) on a printed
            // invoice if there's a need to do so.

            // First calculate the total tax for the sales record.
            for (int i = 0; i <= m_objInvoice.Items.Count - 1; i++)
            {
                // The assignment inside the += makes this a plain += ; the sum of Tax1 through
                // Tax6 is added once per item.
                dblTaxTotal = dblTaxTotal
                    += Convert.ToDouble((m_objInvoice[i].Tax1
                    + m_objInvoice[i].Tax2
                    + m_objInvoice[i].Tax3
                    + m_objInvoice[i].Tax4
                    + m_objInvoice[i].Tax5
                    + m_objInvoice[i].Tax6));

                //Only total GST and PST taxes if observing these types of taxes.
                // Flat rate items are left out of the GST and PST totals.
                if (objTaxes.SalesTax && m_objInvoice[i].ProductType != "F" && objTaxes.GSTPSTTax == true)
                {
                    // Under GST/PST, Tax2 is counted as PST and all the other tax slots as GST.
                    // For example, Tax1 5 plus Tax2 7 gives GST 5 and PST 7.
                    dblGSTTotal = dblGSTTotal 
                        + m_objInvoice[i].Tax1 + m_objInvoice[i].Tax3 
                        + m_objInvoice[i].Tax4 + m_objInvoice[i].Tax5 
                        + m_objInvoice[i].Tax6;

                    //all pst, for placement we could iterate through but with hard coded rates it does not make sense.
                    dblPSTTotal = dblPSTTotal + m_objInvoice[i].Tax2;
                }
            }
            #endregion

            // Now that the tax has been updated on the invoice, we can go through and take
            // discount information back out of the invoice and update the sales record with it.
            foreach (MobileSalesLedRecord objRecord in m_objInvoice.Items)
            {
                // Only discounted lines have their amount copied back from the tax engine. The
                // EntryID is the ListID string set above, so new Guid parses it back.
                if (objRecord.DiscountPercentage != 0)
                {
                    if (FindSale(new Guid(objRecord.EntryID)))
                    {
                        // Because FindSale was used to locate the line, CurrentSaleEntry is left
                        // pointing at the last discounted line once this finishes.
                        m_objCurrentSaleEntry.Amount = objRecord.Amount;
                    }
                }
            }

            // Calculate the totals now for the client to display.
            m_dblSalesTotalTax = modMobileFinRound.FinRound(dblTaxTotal, 2);
            // Each total is rounded to 2 decimals separately, so the GST and PST figures may not
            // add up exactly to the total tax.
            m_dblSalesTotal = modMobileFinRound.FinRound(m_objInvoice.Totals.SubTotal, 2);
            m_dblSalesGSTTax = modMobileFinRound.FinRound(dblGSTTotal, 2);
            m_dblSalesPSTTax = modMobileFinRound.FinRound(dblPSTTotal, 2);
            // Clear the modified flag
            m_bSalesModified = false;
        }
        #endregion

        #region Taxes
        /// <summary>
        /// This is the accessor for the taxes list.
        /// </summary>
        [DefaultValue(null)]
        public List<TaxEntry> Taxes
        {
            get { return m_listTaxes; }
            set { m_listTaxes = value; }
        }
        #endregion

        #region Email Invoice
        /// <summary>
        /// This property contains whether an invoice email was requested or not.
        /// </summary> 
        [DefaultValue(false)]
        public bool EmailInvoice
        {
            get { return m_bEmailInvoice; }
            set { m_bEmailInvoice = value; }
        }

        /// <summary>
        /// This property contains the email address that the invoice should be sent to.
        /// </summary>
        [DefaultValue("")]
        public string InvoiceEmailAddress
        {
            get { return m_szInvoiceEmailAddress; }
            set { m_szInvoiceEmailAddress = value; }
        }

        /// <summary>
        /// This property contains the subject of the invoice email.
        /// </summary>
        [DefaultValue("")]
        public string InvoiceEmailSubject
        {
            get { return m_szInvoiceEmailSubject; }
            set { m_szInvoiceEmailSubject = value; }
        }

        /// <summary>
        /// This property contains the message body of the invoice email.
        /// </summary>
        [DefaultValue("")]
        public string InvoiceEmailMessage
        {
            get { return m_szInvoiceEmailMessage; }
            set { m_szInvoiceEmailMessage = value; }
        }
        #endregion
        #endregion
        #region XML
        /// <summary>
        /// This method calculates the complete AddQuote XML Request for the Supp Server.
        /// </summary>
        /// <returns>A string holding the XML.</returns>
        [Obsolete]
        public string AddQuoteXML(string szTech)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("<escmsg action=\"AddQuoteRequest\">");
            #region Counter Info
            sb.Append(clsXML.XMLItem("Tech", szTech, "", false, true));
            sb.Append(clsXML.XMLItem("CustNo", CustNo, "", false, true));
            sb.Append(clsXML.XMLItem("LocNo", LocNo, "", false, true));
            sb.Append(clsXML.XMLItem("InvoiceNo", Invoice, "", false, true));
            sb.Append(clsXML.XMLItem("Warehouse", Warehouse, "", false, true));
            sb.Append(clsXML.XMLItem("PriceCode", PriceCode, "", false, true));
            sb.Append(clsXML.XMLItem("Terms", Terms, "", false, true));
            sb.Append(clsXML.XMLItem("PONum", this.PO, "", false, true));
            #endregion

            sb.Append(InvoiceXML());
            sb.Append("</escmsg>");

            return sb.ToString();
        }

        /// <summary>
        /// This method calculates the XML request for adding an invoice to service db.
        /// </summary>
        /// <returns>A string containing the XML data.</returns>
        public string InvoiceXML()
        {
            StringBuilder sb = new StringBuilder();

            sb.Append(clsXML.XMLItem("InvoiceType", InvoiceType, "", false, true));
            // double.ToString() uses the current culture, so the decimal separator in the request
            // follows the device locale.
            sb.Append(clsXML.XMLItem("SalesTotal", SalesTotal.ToString(), "", false, true));
            sb.Append(clsXML.XMLItem("SalesTotalTax", SalesTotalTax.ToString(), "", false, true));

            #region Email Invoice
            sb.Append(clsXML.XMLItem("SendInvoiceEmail", this.EmailInvoice.ToString(), "", false, true));
            sb.Append(clsXML.XMLItem("InvoiceEmailAddress", this.InvoiceEmailAddress, "", false, true));
            sb.Append(clsXML.XMLItem("InvoiceEmailBody", this.InvoiceEmailMessage, "", false, true));
            sb.Append(clsXML.XMLItem("InvoiceEmailSubject", this.InvoiceEmailSubject, "", false, true));
            #endregion

            sb.Append("<Invoice>");
            // A read-only invoice sends an empty <Invoice/> body, so its sale lines are not
            // resubmitted.
            if (InvoiceReadOnly == false)
            {
                // This throws if Sales was nulled by NullEmptyCollections.
                foreach (SaleEntry objEntry in Sales)
                {
                    sb.Append("<Part>");
                    sb.Append(clsXML.XMLItem("ListID", objEntry.ListID.ToString(), "", false, true));
                    sb.Append(clsXML.XMLItem("Part", objEntry.Part, "", false, true));
                    sb.Append(clsXML.XMLItem("Desc", objEntry.Description, "", false, true));
                    sb.Append(clsXML.XMLItem("Repair", objEntry.Repair, "", false, true));
                    sb.Append(clsXML.XMLItem("Serial", objEntry.Serial, "", false, true));
                    sb.Append(clsXML.XMLItem("InvType", objEntry.SalesType, "", false, true));
                    sb.Append(clsXML.XMLItem("FRPLab", objEntry.FRPLab.ToString(), "", false, true));
                    sb.Append(clsXML.XMLItem("FRPMat", objEntry.FRPMat.ToString(), "", false, true));
                    sb.Append(clsXML.XMLItem("FRPOther", objEntry.FRPOther.ToString(), "", false, true));
                    sb.Append(clsXML.XMLItem("Taxable", objEntry.Taxable.ToString(), "", false, true));
                    sb.Append(clsXML.XMLItem("JobClass", objEntry.JobClass.ToString(), "", false, true));
                    sb.Append(clsXML.XMLItem("Accepted", objEntry.Accepted.ToString(), "", false, true));

                    // An entry with an EPA type sends zero quantity and price, and its usage is
                    // sent as the amount. This check takes precedence over the discount branch.
                    if (!String.IsNullOrEmpty(objEntry.EPAType))
                    {
                        sb.Append(clsXML.XMLItem("Quan", "0.0", "", false, true));
                        sb.Append(clsXML.XMLItem("Price", "0.0", "", false, true));
                        sb.Append(clsXML.XMLItem("Amount", objEntry.Usage.ToString(), "", false, true));
                    }
                    else if (objEntry.SalesType == "D")
                    {
                        // For discount use quantity as id, price as price, and amount as amount
                        sb.Append(clsXML.XMLItem("Quan", "1.0", "", false, true));
                        // For discount lines the Price element carries the discount percent, not a
                        // price.
                        sb.Append(clsXML.XMLItem("Price", objEntry.DiscountPercent.ToString(), "", false, true));
                        sb.Append(clsXML.XMLItem("Amount", objEntry.Amount.ToString(), "", false, true));
                    }
                    else
                    {
                        sb.Append(clsXML.XMLItem("Quan", objEntry.Quan.ToString(), "", false, true));
                        sb.Append(clsXML.XMLItem("Price", objEntry.Price.ToString(), "", false, true));
                        sb.Append(clsXML.XMLItem("Amount", objEntry.Amount.ToString(), "", false, true));
                    }
                    sb.Append("</Part>");

                }
            }
            sb.Append("</Invoice>");

            return sb.ToString();
        }
        #endregion
        #region IComparable Members

        /// <summary>
        /// This method is used to support sorting of this class by promised date and time.
        /// </summary>
        /// <param name="obj">The invoicing object to compare against</param>
        /// <returns>-1 if the current object is before, 1 if the current object is after, and 0 if equal.</returns>
        public virtual int CompareTo(object obj)
        {
            try
            {
                // If obj is not a MobileInvoicingBase, or either date string does not parse, the
                // catch returns 0, so such items compare as equal.
                MobileInvoicingBase objSales = (MobileInvoicingBase)obj;
                // Promised date format for invoices and quotes is different from sales
                //  MM/dd/yyyy HH:mm xx (for quote / invoice)
                string szDate1 = m_szPromDate + " " + m_szPromTime;
                string szDate2 = objSales.PromDate + " " + objSales.PromTime;

                // DateTime.Parse uses the current culture, so the expected date format depends on
                // the device locale.
                DateTime proDate1 = DateTime.Parse(szDate1);
                DateTime proDate2 = DateTime.Parse(szDate2);
                return DateTime.Compare(proDate1, proDate2);
            }
            catch (Exception)
            {
                return 0;
            }
        }

        #endregion
        /// <summary>
        /// This method can be used to find out whether any of the parts on the details object
        /// require attention.
        /// </summary>
        /// <returns>A boolean value indicating whether there were any parts requiring attention.</returns>
        public bool HasPartsRequiringAttention()
        {
            // This does the same check as SaleItemNeedsAttention but reads through the Sales
            // property. It also throws when the list is null.
            foreach (SaleEntry objEntry in Sales)
            {
                if (objEntry.NeedsAttention)
                    return true;
            }
            return false;
        }
    }
}
