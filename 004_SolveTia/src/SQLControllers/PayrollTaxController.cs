/*
 * Saves, loads, lists and deletes payroll tax items in the PRPayItem table, together with the
 * PRPayItemApply rows that link a tax to the pay items it applies to. Add and Modify share one
 * path. AssignDefaultValues fills and normalises fields from the reporting type, and Validate
 * rejects incomplete or duplicate-named items. WriteValues then copies the model onto the open
 * row, and WriteAppliedEarnings rewrites the link rows afterwards. Load and List rebuild models
 * through FillModelFromRecordset, which reads back the columns WriteValues stores. All SQL runs on
 * the shared Conn connection from the base class, and Delete refuses to remove items that link
 * rows or ledger entries still refer to.
 */
using ADODB;
using SolveTia.Exceptions;
using SolveTia.Models;
using System;
using System.Collections.Generic;

namespace SolveTia.SQLControllers
{
    public class PayrollTaxController : SQLControllerBase
    {
        /// <summary>
        /// Defaults and validation run before the new GUID is assigned, so the duplicate-name check
        /// in Validate excludes whatever PayItemID the caller left on the model. The link rows are
        /// written only after the item row itself has been saved.
        /// </summary>
        public static void Add(PayrollTaxModel model)
        {
            AssignDefaultValues(model);
            Validate(model);
            model.PayItemID = Guid.NewGuid().ToString();
            Recordset rs = new Recordset();
            // The query matches a freshly generated ID, so it returns an empty keyset recordset
            // whose only use is to give AddNew the table's columns and an updatable cursor.
            rs.Open("SELECT * FROM [PRPayItem] WHERE [ItemID] = '" + model.PayItemID + "'", Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, -1);
            rs.AddNew();
            WriteValues(rs, model);
            rs.Update();
            rs.Close();
            WriteAppliedEarnings(model);
        }

        /// <summary>
        /// Updates the row whose ItemID equals model.PayItemID, with the same defaulting and
        /// validation as Add. The link rows are then deleted and rewritten from AppliesTo, so the
        /// caller must supply the full list of applied items, not only the changes.
        /// </summary>
        public static void Modify(PayrollTaxModel model)
        {
            AssignDefaultValues(model);
            Validate(model);
            try
            {
                Recordset rs = new Recordset();
                rs.Open("SELECT * FROM [PRPayItem] WHERE [ItemID] = '" + Conn.SQLStr(model.PayItemID) + "'", Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, -1);
                rs.Edit();
                WriteValues(rs, model);
                rs.Update();
                rs.Close();
                WriteAppliedEarnings(model);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Forces the fields that a reporting type fixes, then keeps ReportingType consistent with
        /// CompanyPaid. Reporting types missing from the first switch, such as OtherTax, keep the
        /// caller's values, including CompanyPaid. For example, OtherTax with CompanyPaid true
        /// becomes CoPaidOtherTax, which WriteValues then stores with ProcessOrder 1000 instead of
        /// 900. CoPaidOtherTax with CompanyPaid false goes back to OtherTax.
        /// </summary>
        private static void AssignDefaultValues(PayrollTaxModel model)
        {
            // These defaults feed Validate. FICA, CoPaidFICA and both Medicare cases set TaxMethod
            // to Formula, so a FormulaName becomes required. CoPaidFICA, CoPaidMedicare, FUTA and
            // CoPaidSUI set CompanyPaid, so a company expense account becomes required. FUTA and
            // CoPaidSUI set an annual limit type, so a nonzero Limit becomes required.
            switch (model.ReportingType)
            {
                case PayrollEarningModel.PRReportingType.FedIncomeTax:
                    model.PayItemType = PayrollEarningModel.PRItemType.FederalTax;
                    model.TaxBase = PayrollTaxModel.PRTaxBase.AnnualIncome;
                    model.LimitType = PayrollEarningModel.PRLimitType.None;
                    model.Limit = 0m;
                    model.CompanyAccountID = "";
                    model.CompanyPaid = false;
                    break;
                case PayrollEarningModel.PRReportingType.FICA:
                    model.PayItemType = PayrollEarningModel.PRItemType.FederalTax;
                    model.TaxMethod = PayrollTaxModel.PRTaxMethod.Formula;
                    model.TaxBase = PayrollTaxModel.PRTaxBase.GrossPay;
                    model.CompanyAccountID = "";
                    model.CompanyPaid = false;
                    break;
                case PayrollEarningModel.PRReportingType.CoPaidFICA:
                    model.PayItemType = PayrollEarningModel.PRItemType.FederalTax;
                    model.TaxMethod = PayrollTaxModel.PRTaxMethod.Formula;
                    model.TaxBase = PayrollTaxModel.PRTaxBase.GrossPay;
                    model.CompanyPaid = true;
                    break;
                case PayrollEarningModel.PRReportingType.Medicare:
                case PayrollEarningModel.PRReportingType.MedicareAdditional:
                    model.PayItemType = PayrollEarningModel.PRItemType.FederalTax;
                    model.TaxBase = PayrollTaxModel.PRTaxBase.GrossPay;
                    model.TaxMethod = PayrollTaxModel.PRTaxMethod.Formula;
                    model.CompanyAccountID = "";
                    model.CompanyPaid = false;
                    break;
                case PayrollEarningModel.PRReportingType.CoPaidMedicare:
                    model.PayItemType = PayrollEarningModel.PRItemType.FederalTax;
                    model.TaxBase = PayrollTaxModel.PRTaxBase.GrossPay;
                    model.TaxMethod = PayrollTaxModel.PRTaxMethod.Formula;
                    model.LimitType = PayrollEarningModel.PRLimitType.None;
                    model.Limit = 0m;
                    model.CompanyPaid = true;
                    break;
                case PayrollEarningModel.PRReportingType.StateIncomeTax:
                    model.PayItemType = PayrollEarningModel.PRItemType.StateTax;
                    model.TaxBase = PayrollTaxModel.PRTaxBase.AnnualIncome;
                    model.LimitType = PayrollEarningModel.PRLimitType.None;
                    model.Limit = 0m;
                    model.CompanyAccountID = "";
                    model.CompanyPaid = false;
                    break;
                case PayrollEarningModel.PRReportingType.FUTA:
                    model.PayItemType = PayrollEarningModel.PRItemType.FederalTax;
                    model.TaxBase = PayrollTaxModel.PRTaxBase.GrossPay;
                    model.TaxMethod = PayrollTaxModel.PRTaxMethod.Percentage;
                    model.LimitType = PayrollEarningModel.PRLimitType.Annual;
                    model.CompanyPaid = true;
                    break;
                case PayrollEarningModel.PRReportingType.CoPaidSUI:
                    model.PayItemType = PayrollEarningModel.PRItemType.OtherTax;
                    model.TaxBase = PayrollTaxModel.PRTaxBase.GrossPay;
                    model.TaxMethod = PayrollTaxModel.PRTaxMethod.Percentage;
                    model.LimitType = PayrollEarningModel.PRLimitType.Annual;
                    model.TaxFormName = "";
                    model.CompanyPaid = true;
                    break;
            }
            // CompanyPaid here is the value left by the switch above, so for the federal types
            // listed there it is the forced value, not the caller's.
            if (model.CompanyPaid)
            {
                switch (model.ReportingType)
                {
                    case PayrollEarningModel.PRReportingType.DependantCareFSA:
                        model.ReportingType = PayrollEarningModel.PRReportingType.CoPaidDepCare;
                        break;
                    case PayrollEarningModel.PRReportingType.FICA:
                        model.ReportingType = PayrollEarningModel.PRReportingType.CoPaidFICA;
                        break;
                    case PayrollEarningModel.PRReportingType.Medicare:
                    case PayrollEarningModel.PRReportingType.MedicareAdditional:
                        model.ReportingType = PayrollEarningModel.PRReportingType.CoPaidMedicare;
                        break;
                    case PayrollEarningModel.PRReportingType.OtherTax:
                        model.ReportingType = PayrollEarningModel.PRReportingType.CoPaidOtherTax;
                        break;
                }
            }
            else
            {
                switch (model.ReportingType)
                {
                    case PayrollEarningModel.PRReportingType.CoPaidDepCare:
                        model.ReportingType = PayrollEarningModel.PRReportingType.DependantCareFSA;
                        break;
                    case PayrollEarningModel.PRReportingType.CoPaidFICA:
                        model.ReportingType = PayrollEarningModel.PRReportingType.FICA;
                        break;
                    case PayrollEarningModel.PRReportingType.CoPaidMedicare:
                        model.ReportingType = PayrollEarningModel.PRReportingType.Medicare;
                        break;
                    case PayrollEarningModel.PRReportingType.CoPaidOtherTax:
                        model.ReportingType = PayrollEarningModel.PRReportingType.OtherTax;
                        break;
                }
            }
        }

        /// <summary>
        /// Checks run in the order below and throw ESCValidationException at the first failure, so
        /// the user sees one message at a time. The name lookup comes last, so the database is
        /// queried only after all field checks have passed.
        /// </summary>
        private static void Validate(PayrollTaxModel model)
        {
            if (String.IsNullOrEmpty(model.PayItemName))
                throw new ESCValidationException("You must provide a name");
            if (model.PayItemType == PayrollEarningModel.PRItemType.None)
                throw new ESCValidationException("You must select a tax type");
            if (model.TaxMethod == PayrollTaxModel.PRTaxMethod.Formula)
            {
                if (String.IsNullOrEmpty(model.FormulaName))
                    throw new ESCValidationException("You must select a tax table");
            }
            if (String.IsNullOrEmpty(model.VendorID))
                throw new ESCValidationException("You must select a Vendor");
            if (String.IsNullOrEmpty(model.AccountID))
                throw new ESCValidationException("You must select an account");
            // Whenever any limit type other than None is chosen, a limit of exactly zero is
            // refused.
            if (model.LimitType != PayrollEarningModel.PRLimitType.None)
            {
                if (model.Limit == 0m)
                    throw new ESCValidationException("You must select a limit");
            }
            if (model.ReportingType == PayrollEarningModel.PRReportingType.None)
                throw new ESCValidationException("You must select a Reporting type");
            if (model.CompanyPaid)
            {
                if (String.IsNullOrEmpty(model.CompanyAccountID))
                    throw new ESCValidationException("You must select a company expense account");
            }
            // Looks for another item with the same name, excluding this item's own ID so that
            // saving an unchanged name in Modify does not clash with itself. Any match raises
            // ESCRecordAlreadyExistsException.
            Recordset rs = new Recordset();
            rs.Open("SELECT [Name] FROM [PRPayItem] WHERE [Name] = '" + Conn.SQLStr(model.PayItemName) + "' and [ItemID] <> '" + Conn.SQLStr(model.PayItemID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("The name you have specified already exists.");
            }
            rs.Close();
        }

        /// <summary>
        /// Copies the model onto the current row of an open, updatable recordset, and the caller
        /// then calls Update. Booleans are stored as 0 and -1, with Inactive holding the inverse of
        /// Active, so an active item writes 0.
        /// </summary>
        private static void WriteValues(Recordset rs, PayrollTaxModel model)
        {
            rs.Fields["ItemID"].Value = model.PayItemID;
            rs.Fields["Name"].Value = model.PayItemName;
            rs.Fields["ItemType"].Value = (int)model.PayItemType;
            rs.Fields["Inactive"].Value = model.Active ? 0 : -1;
            rs.Fields["ReportingType"].Value = (int)model.ReportingType;
            rs.Fields["TaxBase"].Value = (int)model.TaxBase;
            rs.Fields["TaxMethod"].Value = (int)model.TaxMethod;
            rs.Fields["FormulaName"].Value = model.FormulaName;
            rs.Fields["Formula"].Value = model.Formula;
            rs.Fields["VendorID"].Value = model.VendorID;
            rs.Fields["AccountID"].Value = model.AccountID;
            rs.Fields["TaxPercent"].Value = model.TaxPercent;
            rs.Fields["Limit"].Value = model.Limit;
            rs.Fields["TaxFormName"].Value = model.TaxFormName;
            rs.Fields["StateIDNumber"].Value = model.StateIDNumber;
            rs.Fields["ThirdPartySickPay"].Value = (model.ThirdPartySickPay ? -1 : 0);

            // ProcessOrder is derived from the reporting type alone. Medicare, MedicareAdditional
            // and CoPaidMedicare all share 500, and any type not listed, such as DependantCareFSA
            // or CoPaidDepCare, falls to 2000.
            int order = 0;
            switch (model.ReportingType)
            {
                case PayrollEarningModel.PRReportingType.FedIncomeTax:
                    order = 100;
                    break;
                case PayrollEarningModel.PRReportingType.AdvanceEIC:
                    order = 200;
                    break;
                case PayrollEarningModel.PRReportingType.FICA:
                    order = 300;
                    break;
                case PayrollEarningModel.PRReportingType.CoPaidFICA:
                    order = 400;
                    break;
                case PayrollEarningModel.PRReportingType.Medicare:
                    order = 500;
                    break;
                case PayrollEarningModel.PRReportingType.MedicareAdditional:
                    order = 500;
                    break;
                case PayrollEarningModel.PRReportingType.CoPaidMedicare:
                    order = 500;
                    break;
                case PayrollEarningModel.PRReportingType.StateIncomeTax:
                    order = 600;
                    break;
                case PayrollEarningModel.PRReportingType.LocalIncomeTax:
                    order = 700;
                    break;
                case PayrollEarningModel.PRReportingType.SecondaryLocTax:
                    order = 800;
                    break;
                case PayrollEarningModel.PRReportingType.OtherTax:
                    order = 900;
                    break;
                case PayrollEarningModel.PRReportingType.CoPaidOtherTax:
                    order = 1000;
                    break;
                case PayrollEarningModel.PRReportingType.SDI:
                    order = 1100;
                    break;
                case PayrollEarningModel.PRReportingType.FUTA:
                    order = 1200;
                    break;
                case PayrollEarningModel.PRReportingType.CoPaidSUI:
                    order = 1300;
                    break;
                default:
                    order = 2000;
                    break;
            }
            rs.Fields["ProcessOrder"].Value = order;

            rs.Fields["LimitType"].Value = (int)model.LimitType;
            // The company expense account is written only for company-paid items. Otherwise the
            // column is cleared, whatever the model holds.
            if (model.CompanyPaid)
            {
                rs.Fields["CompanyPaid"].Value = -1;
                rs.Fields["CompanyExpenseAccount"].Value = model.CompanyAccountID;
            }
            else
            {
                rs.Fields["CompanyPaid"].Value = 0;
                rs.Fields["CompanyExpenseAccount"].Value = "";
            }
        }

        /// <summary>
        /// Replaces all links for this item. Existing PRPayItemApply rows are deleted, then one row
        /// is inserted per AppliesTo entry, pairing this ItemID with the linked item's PayItemID.
        /// An empty AppliesTo leaves the item with no links. The select after the delete returns no
        /// rows and is opened only so that AddNew can be called.
        /// </summary>
        private static void WriteAppliedEarnings(PayrollTaxModel model)
        {
            Conn.Execute("DELETE FROM PRPayItemApply WHERE ItemID = '" + Conn.SQLStr(model.PayItemID) + "'");
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM PRPayItemApply WHERE ItemID = '" + Conn.SQLStr(model.PayItemID) + "'", Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, -1);
            foreach (PayrollEarningModel pi in model.AppliesTo)
            {
                rs.AddNew();
                rs.Fields["ItemID"].Value = model.PayItemID;
                rs.Fields["ApplyItemID"].Value = pi.PayItemID;
                rs.Update();
            }
            rs.Close();
        }

        /// <summary>
        /// Deletes a pay item only if nothing refers to it. A link row that names the ID on either
        /// side, as owner or as applied item, blocks the delete, and so does any general ledger
        /// entry carrying the ID. Each case throws ESCForeignKeyException before anything is
        /// removed.
        /// </summary>
        public static void Delete(string ID)
        {
            Recordset rs = new Recordset();
            rs.Open("SELECT TOP 1 ItemID FROM PRPayItemApply WHERE ItemID = '" + Conn.SQLStr(ID) + "' or ApplyItemID = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCForeignKeyException("You cannot delete the item.  It is being used within another payroll item (such as a wage item, addition/deduction, or tax)");
            }
            rs.Close();
            rs.Open("SELECT TOP 1 PayItemID FROM FinLedger WHERE PayItemID = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCForeignKeyException("You cannot delete the item - it is being used in the general ledger.  You may set the item to inactive.");
            }
            rs.Close();
            Conn.Execute("DELETE FROM PRPayItemApply WHERE ItemID = '" + Conn.SQLStr(ID) + "'");
            Conn.Execute("DELETE FROM PRPayItem WHERE ItemID = '" + Conn.SQLStr(ID) + "'");
        }

        /// <summary>
        /// Reads one PRPayItem row by ID and throws ESCRecordNotFoundException when none matches.
        /// With IncludeEarnings set, the same Recordset object is reopened to fetch every item
        /// linked through PRPayItemApply. Each linked item is built by
        /// PayrollEarningController.FillModelFromRecordset and appended to AppliesTo.
        /// </summary>
        public static PayrollTaxModel Load(string ID, bool IncludeEarnings)
        {
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [PRPayItem] WHERE [ItemID] = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Payroll Item Not Found");
            }
            PayrollTaxModel model = FillModelFromRecordset(rs);
            rs.Close();
            if (IncludeEarnings)
            {
                rs.Open("SELECT PRPayItem.* FROM PRPayItemApply INNER JOIN PRPayItem ON PRPayItemApply.ApplyItemID = PRPayItem.ItemID WHERE PRPayItemApply.ItemID = '" + model.PayItemID + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                while (!rs.EOF)
                {
                    PayrollEarningModel pm = PayrollEarningController.FillModelFromRecordset(rs);
                    model.AppliesTo.Add(pm);
                    rs.MoveNext();
                }
                rs.Close();
            }
            return model;
        }

        /// <summary>
        /// Returns the items whose ItemType is 500, 600 or 700. Inactive holds 0 or -1, so the
        /// descending sort puts active items (0) before inactive ones (-1), and each group is
        /// ordered by name. An empty result gives an empty list.
        /// </summary>
        public static List<PayrollTaxModel> List()
        {
            List<PayrollTaxModel> ret = new List<PayrollTaxModel>();
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [PRPayItem] WHERE ItemType = 500 OR ItemType = 600 OR ItemType = 700 ORDER BY [Inactive] DESC, [Name]", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                PayrollTaxModel model = FillModelFromRecordset(rs);
                ret.Add(model);
                rs.MoveNext();
            }
            rs.Close();
            return ret;
        }

        /// <summary>
        /// Builds a model from the current row without moving the cursor, so callers advance it
        /// themselves. The direct casts expect the stored column types: short flags and double
        /// amounts, with the doubles converted to decimal. Inactive 0 means active, and any nonzero
        /// CompanyPaid or ThirdPartySickPay means true. A NULL column arrives as DBNull and makes
        /// its cast throw.
        /// </summary>
        public static PayrollTaxModel FillModelFromRecordset(Recordset rs)
        {
            PayrollTaxModel model = new PayrollTaxModel();
            model.PayItemID = (string)rs.Fields["ItemID"].Value;
            model.PayItemName = (string)rs.Fields["Name"].Value;
            model.PayItemType = (PayrollEarningModel.PRItemType)rs.Fields["ItemType"].Value;
            model.Active = ((short)rs.Fields["Inactive"].Value == 0 ? true : false);
            model.ReportingType = (PayrollEarningModel.PRReportingType)rs.Fields["ReportingType"].Value;
            model.TaxBase = (PayrollTaxModel.PRTaxBase)rs.Fields["TaxBase"].Value;
            model.TaxMethod = (PayrollTaxModel.PRTaxMethod)rs.Fields["TaxMethod"].Value;
            model.FormulaName = (string)rs.Fields["FormulaName"].Value;
            model.VendorID = (string)rs.Fields["VendorID"].Value;
            model.AccountID = (string)rs.Fields["AccountID"].Value;
            model.TaxPercent = (decimal)(Double)rs.Fields["TaxPercent"].Value;
            model.Limit = (decimal)(Double)rs.Fields["Limit"].Value;
            model.TaxFormName = (string)rs.Fields["TaxFormName"].Value;
            model.StateIDNumber = (string)rs.Fields["StateIDNumber"].Value;
            model.LimitType = (PayrollEarningModel.PRLimitType)rs.Fields["LimitType"].Value;
            model.CompanyPaid = ((short)rs.Fields["CompanyPaid"].Value == 0 ? false : true);
            model.CompanyAccountID = (string)rs.Fields["CompanyExpenseAccount"].Value;
            model.ThirdPartySickPay = ((short)rs.Fields["ThirdPartySickPay"].Value == 0 ? false : true);
            return model;
        }

    }
}
