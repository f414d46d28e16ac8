/*
 * Maps invoice records between the database and InvoiceModel using ADODB recordsets on Conn. Reads
 * use the ViewTableSales view: LoadModel fetches one row by invoice number and ReadFields copies
 * it into a model, Load adds the item and employee lists, and List runs a filtered query over the
 * same view and maps each row. Writes use the Sales table: AddModel and ModifyModel validate the
 * model, check for an existing row, then fill the row through WriteFields between AddNew or Edit
 * and Update, while DeleteModel removes rows by invoice number. Price code letters, invoice type
 * names, the posted flag and the hold and printed flags are translated in both directions, so the
 * read switches and the write switches must stay in step.
 */
using System;
using System.Collections.Generic;
using ADODB;
using System.Xml.Serialization;
using SolveTia.Models;
using SolveTia.Controllers.SQLBase;
using SolveTia.Exceptions;
using System.Text;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// All members are static, so the class holds no state of its own; each recordset is opened and
    /// closed inside the method that creates it.
    /// </summary>
    public class InvoiceController : SQLControllerBase
    {
        /// <summary>
        /// Builds a full invoice: the header row first, then the line items and the employees, all
        /// looked up by the same invoice number.
        /// </summary>
        public static InvoiceModel Load(string Invoice)
        {
            // If the header row is missing, LoadModel throws here, so the item and employee lists
            // are never queried for an unknown invoice.
            var model = LoadModel(Invoice);

            // The lists are keyed by the number the caller passed in, not by the number read back
            // from the row.
            model.Items = InvoiceItemController.List(Invoice);
            model.Employees = InvoiceEmployeeController.List(Invoice);

            return model;
        }
        /// <summary>
        /// Throws RENBEDORRecordNotFoundException if the view has no row for the invoice number.
        /// The recordset is closed before the throw.
        /// </summary>
        protected static InvoiceModel LoadModel(string Invoice)
        {
            var model = new InvoiceModel();
            Recordset rs = new Recordset();

            // The invoice number is passed through Conn.SQLStr before it is placed between the
            // quotes of the literal, and the read goes through the view so the joined name columns
            // are available to ReadFields.
            rs.Open("SELECT * FROM [ViewTableSales] WHERE [Invoice] = '" + Conn.SQLStr(Invoice) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            // On a forward-only cursor, EOF right after Open means the query returned no rows.
            if (rs.EOF)
            {
                rs.Close();
                throw new RENBEDORRecordNotFoundException("Could not find Invoice");
            }

            // Only the current row is copied; if the view held several rows with this invoice
            // number, the first one returned wins.
            ReadFields(rs, model);

            rs.Close();

            return model;
        }
        /// <summary>
        /// Inserts a new Sales row and rejects the model if either its TransID or its invoice
        /// number is already present, checking in that order.
        /// </summary>
        protected static void AddModel(InvoiceModel model)
        {
            // Validation runs before any query, so an invalid model never reaches the database.
            model.Validate();

            Recordset rs = new Recordset();

            // The first check only needs to know whether a row exists, so a read-only forward
            // cursor is enough.
            rs.Open("SELECT * FROM [Sales] WHERE [TransID] = '" + Conn.SQLStr(model.TransactionID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            if (!rs.EOF)
            {
                rs.Close();
                throw new RENBEDORRecordAlreadyExistsException("Invoice already exists");
            }

            // The same Recordset object is reused for the second query, so it has to be closed
            // before it can be opened again.
            rs.Close();

            // Make sure Invoice is unique
            rs.Open("SELECT * FROM [Sales] WHERE [Invoice] = '" + Conn.SQLStr(model.Invoice) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);

            // This second recordset is opened with a static, optimistically locked cursor because
            // the new row is appended through it, not through a separate insert statement.
            if (!rs.EOF)
            {
                rs.Close();
                throw new RENBEDORRecordAlreadyExistsException("Invoice already exists");
            }

            // AddNew starts a blank row on the open recordset, and WriteFields fills every column
            // it knows before Update stores it.
            rs.AddNew();

            WriteFields(rs, model);

            // Update writes the pending row; the recordset is closed only after that, so closing
            // never discards the new row.
            rs.Update();
            rs.Close();
        }
        /// <summary>
        /// Updates the Sales row of an existing invoice, renaming its invoice number first when the
        /// caller changed it.
        /// </summary>
        protected static void ModifyModel(InvoiceModel model)
        {
            model.Validate();

            // OriginalInvoice is set by ReadFields when the model is loaded, so a difference here
            // means the invoice number was edited since the row was read.
            if (model.Invoice != model.OriginalInvoice)
            {
                try
                {
                    // The rename runs as its own statement before the row is opened, so the lookup
                    // below finds the row under its new number.
                    Conn.Execute("UPDATE [Sales] SET [Invoice] = '" + Conn.SQLStr(model.Invoice) + "' WHERE [Invoice] = '" + Conn.SQLStr(model.OriginalInvoice) + "'");
                }
                catch (Exception)
                {
                    // Any failure of the rename is reported as an already-exists error, whatever
                    // its cause.
                    throw new RENBEDORRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            Recordset rs = new Recordset();

            // The row is looked up by the current invoice number, which after a rename is the new
            // one.
            rs.Open("SELECT * FROM [Sales] WHERE [Invoice] = '" + Conn.SQLStr(model.Invoice) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);

            if (rs.EOF)
            {
                rs.Close();
                throw new RENBEDORRecordNotFoundException("Could not find Invoice");
            }

            // The row is put into edit mode on the open cursor; WriteFields then overwrites all
            // mapped columns, including Invoice itself, before Update saves them.
            rs.Edit();

            WriteFields(rs, model);

            rs.Update();
            rs.Close();
        }
        /// <summary>
        /// Removes every Sales row with this invoice number; if none match, the statement simply
        /// affects no rows and nothing is thrown here.
        /// </summary>
        protected static void DeleteModel(string Invoice)
        {
            Conn.Execute("DELETE FROM [Sales] WHERE [Invoice] = '" + Conn.SQLStr(Invoice) + "'");
        }
        /// <summary>
        /// Returns one model per view row that matches the criteria, in the order the query yields
        /// them; no match gives an empty list.
        /// </summary>
        public static List<InvoiceModel> List(SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sql = new StringBuilder();

            List<string> columns = new List<string>();

            // Every column that the loop below reads is named in this list, so a column added to
            // the loop must also be added here to be part of the query.
            columns.Add("Invoice");
            columns.Add("RegID");
            columns.Add("Clerk");
            columns.Add("Dispatch");
            columns.Add("CustNo");
            columns.Add("LocNo");
            columns.Add("PriceCode");
            columns.Add("Dept");
            columns.Add("InvDate");
            columns.Add("EntDate");
            columns.Add("Period");
            columns.Add("BillLoc");
            columns.Add("ShipName");
            columns.Add("ShipAddr1");
            columns.Add("ShipAddr2");
            columns.Add("ShipCSZ");
            columns.Add("InvType");
            columns.Add("AgrmtNo");
            columns.Add("Salesman");
            columns.Add("WH");
            columns.Add("JobNumber");
            columns.Add("PONum");
            columns.Add("Sort");
            columns.Add("Hold");
            columns.Add("TaxCode");
            columns.Add("LaborCost");
            columns.Add("Printed");
            columns.Add("AmtCash");
            columns.Add("AmtCharge");
            columns.Add("AmtCheck");
            columns.Add("AmtCreditC");
            columns.Add("AmtChng");
            columns.Add("Post");
            columns.Add("Exempt");
            columns.Add("FormName");
            columns.Add("TxnID");
            columns.Add("InvAmount");
            columns.Add("QuoteOrg");
            columns.Add("BillCompl");
            columns.Add("BillAmount");
            columns.Add("MatCost");
            columns.Add("OtherCost");
            columns.Add("SlTerms");
            columns.Add("DueDate");
            columns.Add("DispNotes");
            columns.Add("DispParts");
            columns.Add("TransID");
            columns.Add("Modified");
            columns.Add("ARAccountID");
            columns.Add("DrawRequestNo");
            columns.Add("ReadOnly");
            columns.Add("QuoteStatus");
            columns.Add("PTDateExported");
            columns.Add("AmtAppliedCredits");
            columns.Add("ReasonLostID");
            columns.Add("AuthorizeID");
            columns.Add("AcceptanceID");
            columns.Add("TaxRate1");
            columns.Add("TaxRate2");
            columns.Add("TaxRate3");
            columns.Add("TaxRate4");
            columns.Add("TaxRate5");
            columns.Add("TaxRate6");
            columns.Add("DepartmentName");
            columns.Add("SalesmanName");
            columns.Add("Reason Lost");

            // BuildListQuery combines the view name, the criteria and the column list into the SQL
            // text that is opened below.
            sql.Append(BuildListQuery("ViewTableSales", criteria, columns));

            Recordset rs = new Recordset();
            List<InvoiceModel> ret = new List<InvoiceModel>();

            // A forward-only, read-only cursor suffices because the rows are read once from first
            // to last.
            rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            while (!rs.EOF)
            {
                // Each row gets a fresh model. Unlike ReadFields, this loop leaves OriginalInvoice
                // and OperationState as a new model has them.
                InvoiceModel model = new InvoiceModel();

                model.Invoice = ReadString(rs, "Invoice");
                model.RegisterID = ReadString(rs, "RegID");
                model.Clerk = ReadString(rs, "Clerk");
                model.Dispatch = ReadString(rs, "Dispatch");
                model.Customer = ReadString(rs, "CustNo");
                model.Location = ReadString(rs, "LocNo");

                // A price code other than A, B or C matches no case and leaves PriceCode at the
                // value the new model already holds.
                switch (ReadString(rs, "PriceCode"))
                {
                    case ("A"):
                        model.PriceCode = CustomerModel.PriceCodeEnum.PriceA;
                        break;

                    case ("B"):
                        model.PriceCode = CustomerModel.PriceCodeEnum.PriceB;
                        break;

                    case ("C"):
                        model.PriceCode = CustomerModel.PriceCodeEnum.PriceC;
                        break;
                }
                
                model.Department = ReadString(rs, "Dept");
                model.InvoiceDate = ReadDateTimeNull(rs, "InvDate");
                model.DateEntered = ReadDateTimeNull(rs, "EntDate");
                model.FinancialPeriod = ReadString(rs, "Period");
                model.BillingLocation = ReadString(rs, "BillLoc");
                model.ShippingName = ReadString(rs, "ShipName");
                model.ShippingAddress1 = ReadString(rs, "ShipAddr1");
                model.ShippingAddress2 = ReadString(rs, "ShipAddr2");
                model.ShippingCityStateZip = ReadString(rs, "ShipCSZ");

                // Type names must match exactly, spaces and hyphen included; any other text leaves
                // InvoiceType at its initial value.
                switch (ReadString(rs, "InvType"))
                {
                    case ("Normal"):
                        model.InvoiceType = InvoiceModel.InvoiceTypeEnum.Normal;
                        break;

                    case ("POS"):
                        model.InvoiceType = InvoiceModel.InvoiceTypeEnum.POS;
                        break;

                    case ("Quote"):
                        model.InvoiceType = InvoiceModel.InvoiceTypeEnum.Quote;
                        break;

                    case ("Credit Memo"):
                        model.InvoiceType = InvoiceModel.InvoiceTypeEnum.CreditMemo;
                        break;

                    case ("Credit POS"):
                        model.InvoiceType = InvoiceModel.InvoiceTypeEnum.CreditPOS;
                        break;

                    case ("No Charge"):
                        model.InvoiceType = InvoiceModel.InvoiceTypeEnum.NoCharge;
                        break;

                    case ("Call Back"):
                        model.InvoiceType = InvoiceModel.InvoiceTypeEnum.CallBack;
                        break;

                    case ("Inter-Company Billing"):
                        model.InvoiceType = InvoiceModel.InvoiceTypeEnum.InterCompanyBilling;
                        break;
                }

                model.AgreementNo = ReadString(rs, "AgrmtNo");
                model.Salesman = ReadString(rs, "Salesman");
                model.Warehouse = ReadString(rs, "WH");
                model.Job = ReadString(rs, "JobNumber");
                model.PurchaseOrder = ReadString(rs, "PONum");
                model.SortCode = ReadString(rs, "Sort");
                // Any nonzero value counts as on hold, so -1 as written by WriteFields and 1 both
                // read back as true.
                model.OnHold = ReadInteger(rs, "Hold") == 0 ? false : true;
                model.TaxCode = ReadString(rs, "TaxCode");
                // Money and rate columns are read as double and cast to decimal; a double that is
                // NaN, infinite or too large for decimal makes this cast throw OverflowException.
                model.LaborCost = (decimal)ReadDouble(rs, "LaborCost");
                model.Printed = ReadInteger(rs, "Printed") == 0 ? false : true;
                model.AmtCash = (decimal)ReadDouble(rs, "AmtCash");
                model.AmtCharge = (decimal)ReadDouble(rs, "AmtCharge");
                model.AmtCheck = (decimal)ReadDouble(rs, "AmtCheck");
                model.AmtCreditCard = (decimal)ReadDouble(rs, "AmtCreditC");
                model.AmtChangeReceived = (decimal)ReadDouble(rs, "AmtChng");
                // Only the exact text "P" marks the invoice as posted; the comparison is
                // case-sensitive, so "p" or an empty value read as false.
                model.Posted = ReadString(rs, "Post").Equals("P") ? true : false;
                model.ExemptAmount = (decimal)ReadDouble(rs, "Exempt");
                model.FormName = ReadString(rs, "FormName");
                model.TransactionIDList = ReadString(rs, "TxnID");
                model.InvoiceAmount = (decimal)ReadDouble(rs, "InvAmount");
                model.OriginalQuote = ReadString(rs, "QuoteOrg");
                model.BillingComplete = ReadBoolean(rs, "BillCompl");
                model.BilledAmount = (decimal)ReadDouble(rs, "BillAmount");
                model.MaterialCost = (decimal)ReadDouble(rs, "MatCost");
                model.OtherCost = (decimal)ReadDouble(rs, "OtherCost");
                model.Terms = ReadString(rs, "SlTerms");
                model.DueDate = ReadDateTimeNull(rs, "DueDate");
                model.DispatchNotesImported = ReadBoolean(rs, "DispNotes");
                model.DispatchPartsImported = ReadBoolean(rs, "DispParts");
                model.TransactionID = ReadString(rs, "TransID");
                model.ModifiedDate = ReadDateTimeNull(rs, "Modified");
                model.ARAccountID = ReadString(rs, "ARAccountID");
                model.DrawRequestNo = ReadInteger(rs, "DrawRequestNo");
                model.ReadOnlyInvoice = ReadBoolean(rs, "ReadOnly");
                // The stored integer is cast straight to the enum, so a number with no matching
                // member is kept as that raw value without an error.
                model.QuoteStatus = (InvoiceModel.QuoteStatusEnum)ReadInteger(rs, "QuoteStatus");
                model.PTDateExported = ReadDateTimeNull(rs, "PTDateExported");
                model.AmtAppliedCredits = (decimal)ReadDouble(rs, "AmtAppliedCredits");
                model.ReasonLostID = ReadString(rs, "ReasonLostID");
                model.AuthorizeID = ReadString(rs, "AuthorizeID");
                model.AcceptanceID = ReadString(rs, "AcceptanceID");
                model.TaxRate1 = (decimal)ReadDouble(rs, "TaxRate1");
                model.TaxRate2 = (decimal)ReadDouble(rs, "TaxRate2");
                model.TaxRate3 = (decimal)ReadDouble(rs, "TaxRate3");
                model.TaxRate4 = (decimal)ReadDouble(rs, "TaxRate4");
                model.TaxRate5 = (decimal)ReadDouble(rs, "TaxRate5");
                model.TaxRate6 = (decimal)ReadDouble(rs, "TaxRate6");
                model.DepartmentName = ReadString(rs, "DepartmentName");
                model.SalesmanName = ReadString(rs, "SalesmanName");
                model.Reason_Lost = ReadString(rs, "Reason Lost");

                ret.Add(model);

                // Advancing after adding the model makes EOF the loop's only exit.
                rs.MoveNext();
            }

            rs.Close();

            return ret;
        }
        /// <summary>
        /// Copies the current row of an open recordset into the model; the recordset must already
        /// be positioned on a row.
        /// </summary>
        private static void ReadFields(Recordset rs, InvoiceModel model)
        {
            model.Invoice = ReadString(rs, "Invoice");
            // Recording the loaded number lets ModifyModel detect a later change to Invoice and
            // rename the row before saving.
            model.OriginalInvoice = model.Invoice;
            model.RegisterID = ReadString(rs, "RegID");
            model.Clerk = ReadString(rs, "Clerk");
            model.Dispatch = ReadString(rs, "Dispatch");
            model.Customer = ReadString(rs, "CustNo");
            model.Location = ReadString(rs, "LocNo");

            switch (ReadString(rs, "PriceCode"))
            {
                case ("A"):
                    model.PriceCode = CustomerModel.PriceCodeEnum.PriceA;
                    break;

                case ("B"):
                    model.PriceCode = CustomerModel.PriceCodeEnum.PriceB;
                    break;

                case ("C"):
                    model.PriceCode = CustomerModel.PriceCodeEnum.PriceC;
                    break;
            }
            
            model.Department = ReadString(rs, "Dept");
            model.InvoiceDate = ReadDateTimeNull(rs, "InvDate");
            model.DateEntered = ReadDateTimeNull(rs, "EntDate");
            model.FinancialPeriod = ReadString(rs, "Period");
            model.BillingLocation = ReadString(rs, "BillLoc");
            model.ShippingName = ReadString(rs, "ShipName");
            model.ShippingAddress1 = ReadString(rs, "ShipAddr1");
            model.ShippingAddress2 = ReadString(rs, "ShipAddr2");
            model.ShippingCityStateZip = ReadString(rs, "ShipCSZ");

            switch (ReadString(rs, "InvType"))
            {
                case ("Normal"):
                    model.InvoiceType = InvoiceModel.InvoiceTypeEnum.Normal;
                    break;

                case ("POS"):
                    model.InvoiceType = InvoiceModel.InvoiceTypeEnum.POS;
                    break;

                case ("Quote"):
                    model.InvoiceType = InvoiceModel.InvoiceTypeEnum.Quote;
                    break;

                case ("Credit Memo"):
                    model.InvoiceType = InvoiceModel.InvoiceTypeEnum.CreditMemo;
                    break;

                case ("Credit POS"):
                    model.InvoiceType = InvoiceModel.InvoiceTypeEnum.CreditPOS;
                    break;

                case ("No Charge"):
                    model.InvoiceType = InvoiceModel.InvoiceTypeEnum.NoCharge;
                    break;

                case ("Call Back"):
                    model.InvoiceType = InvoiceModel.InvoiceTypeEnum.CallBack;
                    break;

                case ("Inter-Company Billing"):
                    model.InvoiceType = InvoiceModel.InvoiceTypeEnum.InterCompanyBilling;
                    break;
            }

            model.AgreementNo = ReadString(rs, "AgrmtNo");
            model.Salesman = ReadString(rs, "Salesman");
            model.Warehouse = ReadString(rs, "WH");
            model.Job = ReadString(rs, "JobNumber");
            model.PurchaseOrder = ReadString(rs, "PONum");
            model.SortCode = ReadString(rs, "Sort");
            model.OnHold = ReadInteger(rs, "Hold") == 0 ? false : true;
            model.TaxCode = ReadString(rs, "TaxCode");
            model.LaborCost = (decimal)ReadDouble(rs, "LaborCost");
            model.Printed = ReadInteger(rs, "Printed") == 0 ? false : true;
            model.AmtCash = (decimal)ReadDouble(rs, "AmtCash");
            model.AmtCharge = (decimal)ReadDouble(rs, "AmtCharge");
            model.AmtCheck = (decimal)ReadDouble(rs, "AmtCheck");
            model.AmtCreditCard = (decimal)ReadDouble(rs, "AmtCreditC");
            model.AmtChangeReceived = (decimal)ReadDouble(rs, "AmtChng");
            model.Posted = ReadString(rs, "Post").Equals("P") ? true : false;
            model.ExemptAmount = (decimal)ReadDouble(rs, "Exempt");
            model.FormName = ReadString(rs, "FormName");
            model.TransactionIDList = ReadString(rs, "TxnID");
            model.InvoiceAmount = (decimal)ReadDouble(rs, "InvAmount");
            model.OriginalQuote = ReadString(rs, "QuoteOrg");
            model.BillingComplete = ReadBoolean(rs, "BillCompl");
            model.BilledAmount = (decimal)ReadDouble(rs, "BillAmount");
            model.MaterialCost = (decimal)ReadDouble(rs, "MatCost");
            model.OtherCost = (decimal)ReadDouble(rs, "OtherCost");
            model.Terms = ReadString(rs, "SlTerms");
            model.DueDate = ReadDateTimeNull(rs, "DueDate");
            model.DispatchNotesImported = ReadBoolean(rs, "DispNotes");
            model.DispatchPartsImported = ReadBoolean(rs, "DispParts");
            model.TransactionID = ReadString(rs, "TransID");
            model.ModifiedDate = ReadDateTimeNull(rs, "Modified");
            model.ARAccountID = ReadString(rs, "ARAccountID");
            model.DrawRequestNo = ReadInteger(rs, "DrawRequestNo");
            model.ReadOnlyInvoice = ReadBoolean(rs, "ReadOnly");
            model.QuoteStatus = (InvoiceModel.QuoteStatusEnum)ReadInteger(rs, "QuoteStatus");
            model.PTDateExported = ReadDateTimeNull(rs, "PTDateExported");
            model.AmtAppliedCredits = (decimal)ReadDouble(rs, "AmtAppliedCredits");
            model.ReasonLostID = ReadString(rs, "ReasonLostID");
            model.AuthorizeID = ReadString(rs, "AuthorizeID");
            model.AcceptanceID = ReadString(rs, "AcceptanceID");
            model.TaxRate1 = (decimal)ReadDouble(rs, "TaxRate1");
            model.TaxRate2 = (decimal)ReadDouble(rs, "TaxRate2");
            model.TaxRate3 = (decimal)ReadDouble(rs, "TaxRate3");
            model.TaxRate4 = (decimal)ReadDouble(rs, "TaxRate4");
            model.TaxRate5 = (decimal)ReadDouble(rs, "TaxRate5");
            model.TaxRate6 = (decimal)ReadDouble(rs, "TaxRate6");
            model.DepartmentName = ReadString(rs, "DepartmentName");
            model.SalesmanName = ReadString(rs, "SalesmanName");
            model.Reason_Lost = ReadString(rs, "Reason Lost");

            // The model is marked as unchanged once all fields come straight from the database.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
        /// <summary>
        /// Writes the model's fields into the current row of an open recordset; the caller must
        /// have called AddNew or Edit before and must call Update after.
        /// </summary>
        private static void WriteFields(Recordset rs, InvoiceModel model)
        {
            Write(rs, "Invoice", model.Invoice);
            Write(rs, "RegID", model.RegisterID);
            Write(rs, "Clerk", model.Clerk);
            Write(rs, "Dispatch", model.Dispatch);
            Write(rs, "CustNo", model.Customer);
            Write(rs, "LocNo", model.Location);


            // A PriceCode other than the three listed writes nothing, so the column keeps its
            // default on a new row or its old value on an edited one; the same holds for the
            // InvoiceType switch below.
            switch (model.PriceCode)
            {
                case (CustomerModel.PriceCodeEnum.PriceA):
                    Write(rs, "PriceCode", "A");
                    break;

                case (CustomerModel.PriceCodeEnum.PriceB):
                    Write(rs, "PriceCode", "B");
                    break;

                case (CustomerModel.PriceCodeEnum.PriceC):
                    Write(rs, "PriceCode", "C");
                    break;
            }

            
            Write(rs, "Dept", model.Department);
            Write(rs, "InvDate", model.InvoiceDate);
            Write(rs, "EntDate", model.DateEntered);
            Write(rs, "Period", model.FinancialPeriod);
            Write(rs, "BillLoc", model.BillingLocation);
            Write(rs, "ShipName", model.ShippingName);
            Write(rs, "ShipAddr1", model.ShippingAddress1);
            Write(rs, "ShipAddr2", model.ShippingAddress2);
            Write(rs, "ShipCSZ", model.ShippingCityStateZip);

            switch (model.InvoiceType)
            {
                case (InvoiceModel.InvoiceTypeEnum.Normal):
                    Write(rs, "InvType", "Normal");
                    break;

                case (InvoiceModel.InvoiceTypeEnum.POS):
                    Write(rs, "InvType", "POS");
                    break;

                case (InvoiceModel.InvoiceTypeEnum.Quote):
                    Write(rs, "InvType", "Quote");
                    break;

                case (InvoiceModel.InvoiceTypeEnum.CreditMemo):
                    Write(rs, "InvType", "Credit Memo");
                    break;

                case (InvoiceModel.InvoiceTypeEnum.CreditPOS):
                    Write(rs, "InvType", "Credit POS");
                    break;

                case (InvoiceModel.InvoiceTypeEnum.NoCharge):
                    Write(rs, "InvType", "No Charge");
                    break;

                case (InvoiceModel.InvoiceTypeEnum.CallBack):
                    Write(rs, "InvType", "Call Back");
                    break;

                case (InvoiceModel.InvoiceTypeEnum.InterCompanyBilling):
                    Write(rs, "InvType", "Inter-Company Billing");
                    break;
            }

            Write(rs, "AgrmtNo", model.AgreementNo);
            Write(rs, "Salesman", model.Salesman);
            Write(rs, "WH", model.Warehouse);
            Write(rs, "JobNumber", model.Job);
            Write(rs, "PONum", model.PurchaseOrder);
            Write(rs, "Sort", model.SortCode);          
            // True is stored as -1 and false as 0; the readers treat any nonzero value as true, so
            // the round trip holds.
            Write(rs, "Hold", model.OnHold == false ? 0 : -1);
            Write(rs, "TaxCode", model.TaxCode);
            Write(rs, "LaborCost", (double)model.LaborCost);
            Write(rs, "Printed", model.Printed == false ? 0 : -1);
            Write(rs, "AmtCash", (double)model.AmtCash);
            Write(rs, "AmtCharge", (double)model.AmtCharge);
            Write(rs, "AmtCheck", (double)model.AmtCheck);
            Write(rs, "AmtCreditC", (double)model.AmtCreditCard);
            Write(rs, "AmtChng", (double)model.AmtChangeReceived);
            // Posted becomes "P" and unposted becomes an empty string, which ReadFields and List
            // read back as false.
            Write(rs, "Post", model.Posted == true ? "P" : "");            
            Write(rs, "Exempt", (double)model.ExemptAmount);
            Write(rs, "FormName", model.FormName);
            Write(rs, "TxnID", model.TransactionIDList);           
            Write(rs, "InvAmount", (double)model.InvoiceAmount);            
            Write(rs, "QuoteOrg", model.OriginalQuote);            
            // BillCompl, the two dispatch flags and ReadOnly are written as booleans directly,
            // unlike Hold and Printed, which go through the 0 or -1 integers.
            Write(rs, "BillCompl", model.BillingComplete);                 
            Write(rs, "BillAmount", (double)model.BilledAmount);                      
            Write(rs, "MatCost", (double)model.MaterialCost);            
            Write(rs, "OtherCost", (double)model.OtherCost);           
            Write(rs, "SlTerms", model.Terms);
            Write(rs, "DueDate", model.DueDate);           
            Write(rs, "DispNotes", model.DispatchNotesImported);           
            Write(rs, "DispParts", model.DispatchPartsImported);
            Write(rs, "TransID", model.TransactionID);            
            Write(rs, "Modified", model.ModifiedDate);           
            Write(rs, "ARAccountID", model.ARAccountID);
            Write(rs, "DrawRequestNo", model.DrawRequestNo);           
            Write(rs, "ReadOnly", model.ReadOnlyInvoice);           
            // The enum is stored as its integer value, which List and ReadFields cast back to
            // QuoteStatusEnum.
            Write(rs, "QuoteStatus", (int)model.QuoteStatus);           
            Write(rs, "PTDateExported", model.PTDateExported);
            Write(rs, "AmtAppliedCredits", (double)model.AmtAppliedCredits);   
            Write(rs, "ReasonLostID", model.ReasonLostID);            
            Write(rs, "AuthorizeID", model.AuthorizeID);            
            Write(rs, "AcceptanceID", model.AcceptanceID);
            Write(rs, "TaxRate1", (double)model.TaxRate1);
            Write(rs, "TaxRate2", (double)model.TaxRate2);
            Write(rs, "TaxRate3", (double)model.TaxRate3);
            Write(rs, "TaxRate4", (double)model.TaxRate4);
            Write(rs, "TaxRate5", (double)model.TaxRate5);
            Write(rs, "TaxRate6", (double)model.TaxRate6);

            // DepartmentName, SalesmanName and Reason Lost are read from the view but not written
            // here, so only the Sales columns above are set. The model is then marked unchanged.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
    }
}
