/*
 * Builds 1099/1096 report data and maintains the mapping of chart-of-account entries to 1099
 * categories, using ADODB recordsets on the shared SQLControllerBase.Conn. Load1096Form sums each
 * vendor's transactions per category from View1099 over a date range. It drops sums under the
 * category threshold and folds the rest into one Vendor1099FormModel per vendor, reading that
 * vendor's Vendor row the first time it appears. LoadCategories fills a categories model with COA
 * accounts and Vendor1099Category thresholds. SaveCategories runs Validate first, then resets
 * every COA category, deletes the threshold rows and rewrites both from the model.
 */
using System;
using System.Linq;
using System.Collections.Generic;
using System.ComponentModel;
using System.Xml.Schema;
using ADODB;
using System.Collections;
using SolveTia.Common;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// All members are static and share the connection held by SQLControllerBase.
    /// </summary>
    public class Vendor1099Controller : SQLControllerBase
    {

        /// <summary>
        /// Loads the 1096 form.
        /// </summary>
        /// <param name="BeginDate">The begin date.</param>
        /// <param name="EndDate">The end date.</param>
        /// <param name="PayersName">Name of the payers.</param>
        /// <param name="PayersAddress1">The payers address1.</param>
        /// <param name="PayersAddress2">The payers address2.</param>
        /// <param name="PayersCityStateZip">The payers city state zip.</param>
        /// <param name="PayersFedID">The payers fed ID.</param>
        /// <param name="PayersPhone">The payers phone.</param>
        /// <param name="PayersFax">The payers fax.</param>
        /// <param name="Contact">The contact.</param>
        /// <param name="Email">The email.</param>
        /// <returns></returns>
        public static Vendor1096Model Load1096Form(DateTime BeginDate, DateTime EndDate,
            string PayersName, string PayersAddress1, string PayersAddress2, 
            string PayersCityStateZip, string PayersFedID, string PayersPhone, string PayersFax, 
            string Contact, string Email)
        {
            // Payer fields are copied straight from the arguments; only Forms is filled from the
            // database below.
            Vendor1096Model model = new Vendor1096Model()
            {
                Phone = PayersPhone,
                Address1 = PayersAddress1,
                Address2 = PayersAddress2,
                EIN = PayersFedID,
                Name = PayersName,
                Fax = PayersFax,
                CityStateZip = PayersCityStateZip,
                Contact = Contact,
                Email = Email
            };

            Recordset rs = new Recordset();

            // Grouping by vendor and category gives one row per pair, with Amount summed over the
            // range and Threshold the largest threshold on those rows; category 0 and rows whose
            // Print1099 is not -1 are excluded. The dates are embedded as text from
            // ToShortDateString, so they follow the current culture's short date format.
            rs.Open("SELECT [Vendor], [1099 Category], SUM(Amount) AS Amount, MAX(Threshold) AS Threshold "
                + "FROM View1099 WHERE [1099 Category] <> 0 AND [Print1099] = -1 AND [TransDate] "
                + "BETWEEN '" + BeginDate.ToShortDateString() + "' AND '" + EndDate.ToShortDateString()
                + "' GROUP BY [Vendor], [1099 Category] ORDER BY [Vendor], [1099 Category]", 
                SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            while (!rs.EOF)
            {
                string szVendor = (string)rs.Fields["Vendor"].Value;
                ChartOfAccountModel.Category1099Enum e1099Cat =(ChartOfAccountModel.Category1099Enum)(int)rs.Fields["1099 Category"].Value;
                // The boxed field values are unboxed as double before converting to decimal, so
                // these columns must come back as double.
                Decimal deThreshold = (decimal)(double)rs.Fields["Threshold"].Value;
                Decimal deAmount = (decimal)(double)rs.Fields["Amount"].Value;

                //Make amount zero if it doesn't meet the threshold
                if (deAmount < deThreshold) deAmount = 0;

                // Example: 450.00 of Rents against a 600.00 threshold was zeroed above and is
                // skipped here, while exactly 600.00 passes because the test is strictly
                // less-than. A vendor whose every category falls short gets no form at all.
                if (deAmount != 0)
                {
                    Vendor1099FormModel form = null;

                    // Forms is searched by VendorID so the several category rows of one vendor,
                    // which arrive together because of the ORDER BY, accumulate on a single form.
                    IEnumerable<Vendor1099FormModel> query = from Vendor1099FormModel v in model.Forms
                                                             where v.VendorID.Equals(szVendor)
                                                             select v;

                    //Look for existing thing
                    if (query.Count() == 0)
                    {
                        // The new form is added to Forms even when the Vendor lookup finds no row,
                        // in which case its recipient fields stay unset.
                        form = new Vendor1099FormModel();
                        form.VendorID = szVendor;
                        Recordset rs1 = new Recordset();

                        rs1.Open("SELECT Company, FirstName, Add1, Add2, City, State, Zip, Account, TaxID "
                            + "FROM Vendor WHERE Vendor = '" + Quote(szVendor) + "'", 
                            SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

                        if (!rs1.EOF)
                        {
                            // FirstName and Company are joined with a space and trimmed, so an
                            // empty FirstName with Company "Shop" gives "Shop" rather than "
                            // Shop".
                            string szVendorName = ((string)rs1.Fields["FirstName"].Value + " " + (string)rs1.Fields["Company"].Value).Trim();
                            // City and State are separated by one space and Zip by two; trimming
                            // removes the padding when outer parts are empty.
                            string szCityStateZip = ((string)rs1.Fields["City"].Value + " " + (string)rs1.Fields["State"].Value + "  " + (string)rs1.Fields["Zip"].Value).Trim();
                            // The address always ends in a newline, and Add2 adds a second line
                            // only when it is non-empty.
                            string szAddress = (string)rs1.Fields["Add1"].Value + Environment.NewLine;
                            if (!string.IsNullOrEmpty((string)rs1.Fields["Add2"].Value)) szAddress += (string)rs1.Fields["Add2"].Value + Environment.NewLine;
                            string szPartnerAccount = (string)rs1.Fields["Account"].Value;
                            string szTaxId = (string)rs1.Fields["TaxID"].Value;

                            form.AccountNumber = szPartnerAccount;
                            form.RecipientsAddress = szAddress;
                            form.RecipientsCityStateZip = szCityStateZip;
                            form.RecipientsIDNum = szTaxId;
                            form.RecipientsName = szVendorName;
                        }
                        rs1.Close();
                        model.Forms.Add(form);
                    }
                    else
                        form = query.First();

                    //Now put the thing in
                    switch (e1099Cat)
                    {
                        // Each category adds into its own field on the form; a category value with
                        // no case here matches nothing and its amount is not recorded anywhere.
                        case ChartOfAccountModel.Category1099Enum.CropInsuranceProceeds:
                            form.CropInsuranceProceeds += deAmount;
                            break;
                        case ChartOfAccountModel.Category1099Enum.ExcessGoldenParachutePayments:
                            form.ExcessGoldenParachute += deAmount;
                            break;
                        case ChartOfAccountModel.Category1099Enum.FederalIncomeTaxWithheld:
                            form.FedIncomeTaxWH += deAmount;
                            break;
                        case ChartOfAccountModel.Category1099Enum.FishingBoatProceeds:
                            form.FishingBoatProceeds += deAmount;
                            break;
                        case ChartOfAccountModel.Category1099Enum.ForeignTaxPaid:
                            form.ForeignTaxPaid += deAmount;
                            break;
                        case ChartOfAccountModel.Category1099Enum.GrossProceedsPaidToAnAttorney:
                            form.GrossProceedsToAttorney += deAmount;
                            break;
                        case ChartOfAccountModel.Category1099Enum.MedicalAndHealthCarePayments:
                            form.MedAndHealthCare += deAmount;
                            break;
                        case ChartOfAccountModel.Category1099Enum.NonemployeeCompensation:
                            form.NonEmpCompensation += deAmount;
                            break;
                        case ChartOfAccountModel.Category1099Enum.OtherIncome:
                            form.OtherIncome += deAmount;
                            break;
                        case ChartOfAccountModel.Category1099Enum.PayerMadeDirectSales:
                            form.DirectSales += deAmount;
                            break;
                        case ChartOfAccountModel.Category1099Enum.Rents:
                            form.Rents += deAmount;
                            break;
                        case ChartOfAccountModel.Category1099Enum.Royalties:
                            form.Royalties += deAmount;
                            break;
                        case ChartOfAccountModel.Category1099Enum.Section409ADeferrals:
                            form.Section409ADeferrals += deAmount;
                            break;
                        case ChartOfAccountModel.Category1099Enum.Section409AIncome:
                            form.Section409AIncome += deAmount;
                            break;
                        case ChartOfAccountModel.Category1099Enum.SubstitutePaymentsInLieuOfDividendsOrInterest:
                            form.SubstitutePayments += deAmount;
                            break;
                    }
                }
                
                rs.MoveNext();
            }

            rs.Close();

            return model;
        }

        /// <summary>
        /// Works in two passes. First, each COA account with a nonzero Category1099 is attached, as
        /// a Vendor1099AccountModel holding only its AccountID, to the matching entry in
        /// model.Items. Then thresholds from Vendor1099Category are copied onto matching entries.
        /// The first pass relies on model.Items already holding an entry for every category found
        /// in COA, since First throws InvalidOperationException when nothing matches. The second
        /// pass skips categories absent from Items, and categories without a threshold row keep the
        /// Threshold the model already had.
        /// </summary>
        public static Vendor1099CategoriesModel LoadCategories()
        {
            Vendor1099CategoriesModel model = new Vendor1099CategoriesModel();

            Recordset rs = new Recordset();

            rs.Open("SELECT Account, AccountID, Category1099 FROM COA WHERE Category1099 <> 0 ORDER BY Category1099, Account", SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            while (!rs.EOF)
            {
                Vendor1099AccountModel act = new Vendor1099AccountModel()
                {
                    AccountID = (string)rs.Fields["AccountID"].Value
                };
                ChartOfAccountModel.Category1099Enum cat = (ChartOfAccountModel.Category1099Enum)(int)rs.Fields["Category1099"].Value;

                IEnumerable<Vendor1099CategoryModel> query = from Vendor1099CategoryModel v in model.Items
                                                             where v.Category.Equals(cat)
                                                             select v;

                Vendor1099CategoryModel cate = query.First();
                cate.Accounts.Add(act);

                rs.MoveNext();

            }
            rs.Close();

            // The same Recordset object is reused for the second query after Close.
            rs.Open("SELECT * FROM [Vendor1099Category] ORDER BY [Category]", SQLControllerBase.Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                ChartOfAccountModel.Category1099Enum cat = (ChartOfAccountModel.Category1099Enum)(int)rs.Fields["Category"].Value;
                IEnumerable<Vendor1099CategoryModel> query = from Vendor1099CategoryModel v in model.Items
                                                             where v.Category.Equals(cat)
                                                             select v;
                if (query.Count() != 0)
                {
                    Vendor1099CategoryModel cate = query.First();
                    cate.Threshold = (decimal)(double)rs.Fields["Threshold"].Value;
                }
                rs.MoveNext();
            }
            rs.Close();


            return model;
        }

        /// <summary>
        /// Replaces the whole mapping instead of merging. Because Validate runs before any write, a
        /// duplicate account aborts with the tables untouched. After it passes, every COA row is
        /// reset to category 0 and all threshold rows are deleted. Each category in the model then
        /// tags its accounts and inserts one new Vendor1099Category row.
        /// </summary>
        public static void SaveCategories(Vendor1099CategoriesModel model)
        {
            try
            {

                //Validate
                Validate(model);

                //Out with the old
                SQLControllerBase.Conn.Execute("UPDATE COA SET Category1099 = 0");
                SQLControllerBase.Conn.Execute("DELETE FROM [Vendor1099Category]");

                //In with the new
                Recordset rs = new Recordset();
                // A static, optimistically locked recordset allows AddNew and Update to insert
                // rows; after the DELETE above it opens empty.
                rs.Open("SELECT * FROM [Vendor1099Category]", SQLControllerBase.Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);

                foreach (Vendor1099CategoryModel cat in model.Items)
                {
                    foreach (Vendor1099AccountModel act in cat.Accounts)
                    {
                        // Accounts are tagged with the enum's integer value, the same number
                        // LoadCategories casts back to Category1099Enum.
                        SQLControllerBase.Conn.Execute("UPDATE COA SET Category1099 = " + ((int)cat.Category).ToString() + " WHERE AccountID = '" + Quote(act.AccountID) + "'");
                    }

                    rs.AddNew();
                    // Every category in Items gets a threshold row, including one with no
                    // accounts.
                    rs.Fields["Category"].Value = cat.Category;
                    rs.Fields["Threshold"].Value = cat.Threshold;
                    rs.Update();
                }

                rs.Close();

            }
            catch (Exception ex) { throw ex; }
        }

        /// <summary>
        /// Validates since we don't want the same account to be on 2 items
        /// </summary>
        /// <param name="model"></param>
        private static void Validate(Vendor1099CategoriesModel model)
        {
            // accounts collects each AccountID seen so far across all categories, and a repeat,
            // whether within one category or across two, throws RENBEDORValidationException. Null
            // or empty AccountIDs are skipped, so blank entries never count as duplicates.
            // string.Equals compares ordinally, so IDs differing only in case are treated as
            // distinct.
            List<Vendor1099AccountModel> accounts = new List<Vendor1099AccountModel>();
            foreach (Vendor1099CategoryModel cat in model.Items)
            {
                foreach (Vendor1099AccountModel act in cat.Accounts)
                {
                    if (!string.IsNullOrEmpty(act.AccountID))
                    {
                        IEnumerable<Vendor1099AccountModel> query = from Vendor1099AccountModel v in accounts
                                                                    where v.AccountID.Equals(act.AccountID)
                                                                    select v;
                        if (query.Count() == 0)
                            accounts.Add(act);
                        else
                            throw new Exceptions.RENBEDORValidationException("You have selected duplicate accounts in your 1099 categories.  Please make sure each account is used only once.");
                    }
                }
            }

        }

        private static string Quote(string value)
        {
            // Doubles each single quote so the value can sit inside a quote-delimited SQL literal,
            // e.g. it's becomes it''s; null is returned as null.
            return value == null ? null : value.Replace("'", "''");
        }

    }
}
