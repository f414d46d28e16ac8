/*
 * Saves, loads, lists and deletes payroll earning items in the PRPayItem table using ADO
 * recordsets on the shared connection Conn. Add and Modify run the same pipeline in a fixed order:
 * AssignDefaultValues normalizes the model, Validate rejects it by throwing, WriteValues copies it
 * into a PRPayItem row, and WriteAppliedTaxes rebuilds the item's link rows in PRPayItemApply.
 * Load and List build models through FillModelFromRecordset, and Load can also attach the linked
 * tax items through PayrollTaxController. Delete refuses to remove an item that is still
 * referenced in PRPayItemApply or FinLedger.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using SolveTia.Models;
using SolveTia.Exceptions;
using ADODB;

namespace SolveTia.SQLControllers
{
    public class PayrollEarningController : SQLControllerBase
    {
        /// <summary>
        /// Add a payroll earning item
        /// </summary>
        public static void Add(PayrollEarningModel model)
        {
            AssignDefaultValues(model);
            Validate(model);
            // The ID is assigned after Validate, so for a new item the duplicate-name check
            // compares against whatever ID the model already carried, which is an empty string
            // when it was null.
            model.PayItemID = Guid.NewGuid().ToString();

            Recordset rs = new Recordset();
            // The freshly generated GUID cannot match an existing row, so this opens an empty,
            // updatable recordset on PRPayItem that AddNew can append to.
            rs.Open("SELECT * FROM [PRPayItem] WHERE [ItemID] = '" + SQLSafe(model.PayItemID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            rs.AddNew();
            WriteValues(rs, model);
            rs.Update();
            rs.Close();

            // Link rows are written after the item row, keyed on the PayItemID just assigned.
            WriteAppliedTaxes(model);
        }

        /// <summary>
        /// Modify a payroll earning item
        /// </summary>
        public static void Modify(PayrollEarningModel model)
        {
            AssignDefaultValues(model);
            Validate(model);

            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [PRPayItem] WHERE [ItemID] = '" + SQLSafe(model.PayItemID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            // Edit works on the row selected by PayItemID, so the model must carry the ID of an
            // existing item.
            rs.Edit();
            WriteValues(rs, model);
            rs.Update();
            rs.Close();

            WriteAppliedTaxes(model);
        }

        /// <summary>
        /// Escape a value for use inside a quoted SQL literal
        /// </summary>
        private static string SQLSafe(string value)
        {
            // Doubles each single quote so the value can sit inside a '...' literal, for example
            // it's becomes it''s; null becomes an empty string rather than throwing.
            return value == null ? "" : value.Replace("'", "''");
        }

        /// <summary>
        /// Assign default values to any model changes
        /// </summary>
        private static void AssignDefaultValues(PayrollEarningModel model)
        {
            // Company-paid items move each employee reporting type to its company-paid
            // counterpart, and the else branch maps them back, so toggling CompanyPaid keeps
            // ReportingType consistent.
            if (model.CompanyPaid)
            {
                switch (model.ReportingType)
                {
                    case PayrollEarningModel.PRReportingType.DependantCareFSA:
                        model.ReportingType = PayrollEarningModel.PRReportingType.CoPaidDepCare;
                        break;

                    case PayrollEarningModel.PRReportingType.OtherTax:
                        model.ReportingType = PayrollEarningModel.PRReportingType.CoPaidOtherTax;
                        break;

                    case PayrollEarningModel.PRReportingType.FICA:
                        model.ReportingType = PayrollEarningModel.PRReportingType.CoPaidFICA;
                        break;

                    case PayrollEarningModel.PRReportingType.Medicare:
                    // Both Medicare variants collapse into CoPaidMedicare, and the reverse mapping
                    // restores plain Medicare, so an item saved as company-paid and then switched
                    // back ends up as Medicare, not MedicareAdditional.
                    case PayrollEarningModel.PRReportingType.MedicareAdditional:
                        model.ReportingType = PayrollEarningModel.PRReportingType.CoPaidMedicare;
                        break;

                    default:
                        break; // no change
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

                    default:
                        break; // no change;
                }
            }

            // Wages are compensation no matter what
            if (model.PayItemType == PayrollEarningModel.PRItemType.Wage)
                model.ReportingType = PayrollEarningModel.PRReportingType.Compensation;

            // Third Party Sick Pay only for compensation
            if (model.ReportingType != PayrollEarningModel.PRReportingType.Compensation)
                model.ThirdPartySickPay = false;
        }
        
        /// <summary>
        /// Validate the payroll controler model
        /// </summary>
        private static void Validate(PayrollEarningModel model)
        {
            // Checks run in this order and the first failure throws, so the caller sees only one
            // message at a time.
            if (String.IsNullOrEmpty(model.PayItemName))
                throw new ESCValidationException("You must provide a name");

            if(model.PayItemType == PayrollEarningModel.PRItemType.None)
                throw new ESCValidationException("The type is required");

            // A category is required only for Hourly, Salary and FlatAmount pay types; other pay
            // types may leave PayTypeSub as None.
            if ((model.PayType == PayrollEarningModel.PRPayType.Hourly || model.PayType == PayrollEarningModel.PRPayType.Salary || model.PayType == PayrollEarningModel.PRPayType.FlatAmount) && model.PayTypeSub == PayrollEarningModel.PRPayTypeSub.None)
                throw new ESCValidationException("The category is required");
            
            if (String.IsNullOrEmpty(model.AccountID))
                throw new ESCValidationException("You must select an account");

            if (model.CompanyPaid)
            {
                if (String.IsNullOrEmpty(model.CompanyAccountID))
                    throw new ESCValidationException("You must select a company expense account");
            }

            Recordset rs = new Recordset();
            // Excluding the item's own ID lets Modify keep an unchanged name, while any other row
            // with the same name makes the save fail.
            rs.Open("SELECT [Name] FROM [PRPayItem] WHERE [Name] = '" + Conn.SQLStr(model.PayItemName) + "' and [ItemID] <> '" + SQLSafe(model.PayItemID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                // The recordset is closed before throwing so that it is not left open.
                rs.Close();
                throw new ESCRecordAlreadyExistsException("The name you have specified already exists.");
            }
            rs.Close();
        }

        /// <summary>
        /// Write the payroll model values to a recordset
        /// </summary>
        private static void WriteValues(Recordset rs, PayrollEarningModel model)
        {
            rs.Fields["ItemID"].Value = model.PayItemID;
            rs.Fields["Name"].Value = model.PayItemName;
            rs.Fields["ItemType"].Value = (int)model.PayItemType;
            // Booleans are stored as -1 for true and 0 for false, so an active item writes 0 to
            // Inactive.
            rs.Fields["Inactive"].Value = (model.Active ? 0 : -1);
            rs.Fields["PayType"].Value = (int)model.PayType;
            rs.Fields["PayTypeSub"].Value = (int)model.PayTypeSub;
            rs.Fields["ReportingType"].Value = (int)model.ReportingType;
            rs.Fields["AddDeductType"].Value = (int)model.PayAddDedType;
            rs.Fields["VendorID"].Value = model.VendorID;
            rs.Fields["AccountID"].Value = model.AccountID;
            rs.Fields["ThirdPartySickPay"].Value = (model.ThirdPartySickPay ? -1 : 0);

            int po;

            // ProcessOrder comes only from the category: Regular 100, Overtime 200, Sick 300,
            // Vacation 400, None 500, and any other value 2000. For example, an Overtime item gets
            // 200.
            switch (model.PayTypeSub)
            {
                case PayrollEarningModel.PRPayTypeSub.Regular:
                    po = 100;
                    break;

                case PayrollEarningModel.PRPayTypeSub.Overtime:
                    po = 200;
                    break;

                case PayrollEarningModel.PRPayTypeSub.Sick:
                    po = 300;
                    break;

                case PayrollEarningModel.PRPayTypeSub.Vacation:
                    po = 400;
                    break;

                case PayrollEarningModel.PRPayTypeSub.None:
                    po = 500;
                    break;

                default:
                    po = 2000;
                    break;
            }

            rs.Fields["ProcessOrder"].Value = po;

            rs.Fields["LimitType"].Value = (int)model.LimitType;

            if (model.CompanyPaid)
            {
                rs.Fields["CompanyPaid"].Value = -1;
                rs.Fields["CompanyExpenseAccount"].Value = model.CompanyAccountID;
            }
            else
            {
                rs.Fields["CompanyPaid"].Value = 0;
                // An item that is not company-paid stores an empty expense account, so an account
                // left on the model from an earlier company-paid state is not kept.
                rs.Fields["CompanyExpenseAccount"].Value = "";
            }
        }

        /// <summary>
        /// Write applied taxes for the model
        /// </summary>
        private static void WriteAppliedTaxes(PayrollEarningModel model)
        {
            // Replace-all approach: every existing link for this item is removed first, so an
            // empty AppliedTaxes list leaves the item with no applied taxes.
            Conn.Execute("DELETE FROM PRPayItemApply WHERE ApplyItemID = '" + SQLSafe(model.PayItemID) + "'");
            Recordset rs = new Recordset();
            // After the delete this filter matches no rows, which gives an empty updatable
            // recordset to append the new links to.
            rs.Open("SELECT * FROM PRPayItemApply WHERE ApplyItemID = '" + SQLSafe(model.PayItemID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            foreach (PayrollTaxModel item in model.AppliedTaxes)
            {
                rs.AddNew();
                // In a link row, ItemID holds the applied tax item and ApplyItemID holds the
                // earning it applies to. Each list entry becomes one row, and duplicates are not
                // merged.
                rs.Fields["ItemID"].Value = item.PayItemID;
                rs.Fields["ApplyItemID"].Value = model.PayItemID;
                rs.Update();
            }
            rs.Close();
        }

        /// <summary>
        /// Delete the payroll model matching the ID
        /// </summary>
        public static void Delete(string ID)
        {
            Recordset rs = new Recordset();
            // The ID is checked on both sides of the link, so the item is blocked whether it
            // applies other items or is applied by one.
            rs.Open("SELECT TOP 1 ItemID FROM PRPayItemApply WHERE ItemID = '" + SQLSafe(ID) + "' or ApplyItemID = '" + SQLSafe(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if(!rs.EOF)
            {
                rs.Close();
                throw new ESCForeignKeyException("You cannot delete the item.  It is being used within another payroll item (such as a wage item, addition/deduction, or tax)");
            }
            rs.Close();

            // The same Recordset object is reused after Close for the ledger check. An item with
            // ledger entries can only be set inactive.
            rs.Open("SELECT TOP 1 PayItemID FROM FinLedger WHERE PayItemID = '" + SQLSafe(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if(!rs.EOF)
            {
                rs.Close();
                throw new ESCForeignKeyException("You cannot delete the item - it is being used in the general ledger.  You may set the item to inactive.");
            }
            rs.Close();

            Conn.Execute("DELETE FROM PRPayItemApply WHERE ApplyItemID = '" + SQLSafe(ID) + "'");
            // The item row is deleted last, after both reference checks have passed.
            Conn.Execute("DELETE FROM PRPayItem WHERE ItemID = '" + SQLSafe(ID) + "'");
        }

        /// <summary>
        /// Load a payroll item by id
        /// </summary>
        public static PayrollEarningModel Load(string ID, bool IncludeTaxes)
        {
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [PRPayItem] WHERE [ItemID] = '" + SQLSafe(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            // A missing ID throws rather than returning null, so callers never receive an empty
            // model.
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Payroll Item Not Found");
            }

            PayrollEarningModel ret = FillModelFromRecordset(rs);

            rs.Close();

            if (IncludeTaxes)
            {
                // The applied taxes are the PRPayItem rows joined through PRPayItemApply, where
                // this item is the ApplyItemID. They are filled with the tax controller's mapper,
                // not this class's.
                rs.Open("SELECT PRPayItem.* FROM PRPayItemApply INNER JOIN PRPayItem ON PRPayItemApply.ItemID = PRPayItem.ItemID WHERE ApplyItemID = '" + SQLSafe(ret.PayItemID) + "'",
                    Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                while (!rs.EOF)
                {
                    PayrollTaxModel tax = PayrollTaxController.FillModelFromRecordset(rs);
                    ret.AppliedTaxes.Add(tax);
                    rs.MoveNext();
                }
                rs.Close();
            }

            return ret;
        }

        /// <summary>
        /// List the payroll models
        /// </summary>
        public static List<PayrollEarningModel> List()
        {
            List<PayrollEarningModel> ret = new List<PayrollEarningModel>();

            Recordset rs = new Recordset();
            // Rows with ItemType 500, 600 or 700 are left out. Inactive is -1 or 0, so sorting it
            // descending puts active items (0) before inactive ones (-1), each group ordered by
            // name.
            rs.Open("SELECT * FROM [PRPayItem] WHERE NOT (ItemType = 500 OR ItemType = 600 OR ItemType = 700) ORDER BY Inactive DESC, [Name]", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                PayrollEarningModel mod = FillModelFromRecordset(rs);
                ret.Add(mod);
                rs.MoveNext();
            }
            rs.Close();

            return ret;
        }

        /// <summary>
        /// Fill the model from the recordset
        /// </summary>
        public static PayrollEarningModel FillModelFromRecordset(Recordset rs)
        {
            PayrollEarningModel ret = new PayrollEarningModel();

            // Each cast expects the column to hold exactly that boxed type (string, int, Int16 or
            // double); any other type, including a database null, makes the cast throw.
            ret.PayItemID = (string)(rs.Fields["ItemID"].Value);
            ret.PayItemName = (string)(rs.Fields["Name"].Value);
            ret.PayItemType = (PayrollEarningModel.PRItemType)(int)(rs.Fields["ItemType"].Value);
            // An item counts as active only when Inactive is exactly 0, while CompanyPaid and
            // ThirdPartySickPay below treat any nonzero value as true.
            ret.Active = ((Int16)(rs.Fields["Inactive"].Value) == 0 ? true : false);
            ret.ReportingType = (PayrollEarningModel.PRReportingType)(int)(rs.Fields["ReportingType"].Value);
            ret.PayType = (PayrollEarningModel.PRPayType)(int)(rs.Fields["PayType"].Value);
            ret.PayTypeSub = (PayrollEarningModel.PRPayTypeSub)(int)(rs.Fields["PayTypeSub"].Value);
            ret.VendorID = (string)(rs.Fields["VendorID"].Value);
            ret.AccountID = (string)(rs.Fields["AccountID"].Value);
            // Limit is stored as a double and converted to decimal here.
            ret.Limit = (decimal)((double)(rs.Fields["Limit"].Value));
            ret.LimitType = (PayrollEarningModel.PRLimitType)(int)(rs.Fields["LimitType"].Value);

            ret.CompanyPaid = ((Int16)(rs.Fields["CompanyPaid"].Value) == 0 ? false : true);
            ret.CompanyAccountID = (string)(rs.Fields["CompanyExpenseAccount"].Value);
            ret.PayAddDedType = (PayrollEarningModel.PRAdditionDeductionType)(int)(rs.Fields["AddDeductType"].Value);
            ret.ThirdPartySickPay = ((Int16)(rs.Fields["ThirdPartySickPay"].Value) == 0 ? false : true);

            return ret;
        }
    }
}
