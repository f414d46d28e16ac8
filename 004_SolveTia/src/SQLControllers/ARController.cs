/*
 * Reads and writes receivable invoice headers and their payment lines through ADODB recordsets on
 * the shared Conn, and posts matching journal entries. Load builds a header and attaches its lines
 * through LoadPayments. Add and Modify write the header through WriteFields, which first
 * recomputes Paid, PaidOff and LastPaid from the payment list. WritePayments then turns each
 * line's OperationState (Add, Modify, None or Delete) into an insert, update or delete. Apply and
 * Cancel append or mark lines on freshly loaded headers and save them through Modify, so the state
 * set on each line before saving decides what reaches the database.
 */
using ADODB;
using SolveTia.Exceptions;
using SolveTia.RENBEDORBase;
using SolveTia.Models;
using System;
using System.Collections.Generic;
using System.Linq;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Data access for customer receivables. Invoice headers live in Receivab, keyed by CustNo and
    /// Invoice, and their payment lines live in RecLed, keyed by CustNo, Invoice and a three-digit
    /// Counter. Journal entries are posted only when the accounting package setting is RENBEDOR.
    /// </summary>
    public class ARController : SQLControllerBase
    {
        /// <summary>
        /// Turns each payment line on one invoice into its own apply transaction holding a single
        /// item, so an invoice with three lines yields three models, each with one item carrying
        /// that line's amount. A missing header raises the not-found exception from Load, and an
        /// invoice with no lines gives an empty list.
        /// </summary>
        public static List<ARApplyTransactionModel> LoadTenderedPayments(string Invoice, string CustNo)
        {
            List<ARApplyTransactionModel> list = new List<ARApplyTransactionModel>();

            ARInvoiceHeaderModel header = Load(CustNo, Invoice);

            foreach (ARPaymentModel payment in header.Payments)
            {
                ARApplyTransactionModel model = new ARApplyTransactionModel();
                model.AppliedFromID = payment.AppliedFromID;
                model.CheckDate = payment.CheckDate;
                model.CheckNumber = payment.CheckNumber;
                model.CreditCardInfo = payment.CreditCard;
                model.CustNo = CustNo;
                model.DepositNumber = payment.DepositNumber;
                model.EntryDate = payment.EntryDate;
                model.Notes = payment.Notes;
                model.OperationState = BaseModel.OperationStateEnum.None;
                model.PaymentID = payment.PaymentID;
                model.PaymentMethod = payment.PaymentMethod;
                model.Source = payment.Source;
                // Only the invoice and the amount are carried in the item. The line's Account,
                // Counter, EntryID and PeriodID are not copied onto the transaction.
                ARApplyTransactionItemModel item = new ARApplyTransactionItemModel();
                item.Invoice = Invoice;
                item.ApplyAmount = payment.Amount;
                model.Items.Add(item);
                list.Add(model);
            }

            return list;
        }

        /// <summary>
        /// Rebuilds the transaction that one Apply call wrote from every RecLed line sharing the
        /// PaymentID. The shared fields come from the first row only, and each row adds an item
        /// with its own invoice and amount, so a payment spread over invoices A and B gives two
        /// items. When no row carries the id, the not-found exception is thrown.
        /// </summary>
        public static ARApplyTransactionModel LoadAppliedPayment(string PaymentID)
        {
            ARApplyTransactionModel list = new ARApplyTransactionModel();
            Recordset rs = new ADODB.Recordset();

            // Ordering by Invoice and then Counter keeps each invoice's lines together and in
            // counter order within the items.
            rs.Open("SELECT * FROM RecLed WHERE PaymentID = '" + Conn.SQLStr(PaymentID) + "'ORDER BY [Invoice], [Counter]", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);
            if (!rs.EOF)
            {
                list = new ARApplyTransactionModel();
                list.PaymentID = ReadString(rs, "PaymentID");
                list.AppliedFromID = ReadString(rs, "AppliedFromID");
                list.CheckDate = ReadDateTime(rs, "CkDate");
                list.CheckNumber = ReadString(rs, "CkNo");
                list.CustNo = ReadString(rs, "CustNo");
                list.DepositNumber = ReadString(rs, "DepNo");
                list.EntryDate = ReadDateTime(rs, "EntryDate");
                list.Notes = ReadString(rs, "Notes");
                list.PaymentMethod = ReadString(rs, "PayMethod");
                // Any Source code other than S reads as Receivables, which mirrors the S or R that
                // WritePaymentFields writes.
                list.Source = ReadString(rs, "Source").Equals("S") ? ARPaymentModel.SourceEnum.Sales : ARPaymentModel.SourceEnum.Receivables;
                // The card serial is taken from the first row only and is looked up after all rows
                // have been read.
                string CreditCardSerial = ReadString(rs, "CrSerial");

                // The loop starts on the same first row that supplied the shared fields, so that
                // row also becomes the first item.
                while (!rs.EOF)
                {
                    ARApplyTransactionItemModel item = new ARApplyTransactionItemModel();
                    item.Invoice = ReadString(rs, "Invoice");
                    item.ApplyAmount = (decimal)ReadDouble(rs, "Amount");
                    list.Items.Add(item);
                    rs.MoveNext();
                }

                // The card lookup runs only for a non-empty serial. A missing card record leaves
                // CreditCardInfo as constructed, and any other failure closes the recordset before
                // rethrowing.
                if (!string.IsNullOrEmpty(CreditCardSerial))
                {
                    try
                    {
                        list.CreditCardInfo = ARCreditCardController.Load(list.CustNo, CreditCardSerial);
                    }
                    catch (RENBEDORRecordNotFoundException ex)
                    {
                        // there are a few credit cards that don't have parent records
                    }
                    catch (Exception ex)
                    {
                        rs.Close();
                        throw ex;
                    }
                }
            }
            else
            {
                // Closing before the throw keeps the recordset from staying open on the no-match
                // path.
                rs.Close();
                throw new RENBEDORRecordNotFoundException("");
            }

            rs.Close();

            return list;
        }

        /// <summary>
        /// Will cleanly process a tendered payment of an invoice including creating the journal entry if necessary
        /// </summary>
        /// <param name="model">List of invoices to be paid, will include the tender method</param>
        public static void Apply(ARApplyTransactionModel model)
        {
            // Loads each target invoice and appends one new payment line per item, all sharing a
            // fresh PaymentID. It then saves every header through Modify and, only under the
            // accounting-package check, builds and posts the journal. The closed-period check runs
            // inside that journal step, after the headers and lines have already been saved.
            List<ARInvoiceHeaderModel> updatedInvoices = new List<ARInvoiceHeaderModel>();
            string PeriodID = "";

            // assign id, othewise the journal won't always match receivables
            model.PaymentID = Guid.NewGuid().ToString();

            // Under the accounting-package check the period comes from JournalController.
            // Otherwise it is the entry date formatted as the four-digit year followed by the
            // two-digit month.
            if (RENBEDORBase.RENBEDORBase.Properties.AcctPackageInt == PropertiesModel.AcctPackageEnum.RENBEDOR)
            {
                PeriodID = JournalController.PeriodFromDate(model.EntryDate);
            }
            else
            {
                PeriodID = model.EntryDate.ToString("yyyyMM");
            }

            // One method lookup covers every item. It supplies the account and PayType stored on
            // each new line and decides which journal branches run below.
            ARPaymentMethodModel paymentMethod = ARPaymentMethodController.Load(model.PaymentMethod);

            // Holds the EntryID of the most recent line built. The journal header's TransID uses
            // it, so with several items only the last line's EntryID ends up there.
            string paymentID = "";
            // Each item reloads its invoice from the database, so two items naming the same
            // invoice produce two separate header objects, each carrying one new line.
            foreach (ARApplyTransactionItemModel item in model.Items)
            {
                ARInvoiceHeaderModel invoiceHeader = Load(model.CustNo, item.Invoice);

                ARPaymentModel payment = new ARPaymentModel();
                // Add makes WritePayments insert this line, numbered one past the line listed
                // before it on the invoice.
                payment.OperationState = BaseModel.OperationStateEnum.Add;
                payment.PaymentID = model.PaymentID;
                payment.Source = model.Source;
                payment.Amount = item.ApplyAmount;
                payment.CheckDate = model.CheckDate;
                payment.CheckNumber = model.CheckNumber;
                payment.CreditCard = model.CreditCardInfo;
                payment.PaymentMethod = model.PaymentMethod; // store name of lookup
                payment.Account = paymentMethod.Account; // store account from lookup
                payment.DepositNumber = model.DepositNumber;
                payment.AppliedFromID = model.AppliedFromID;
                payment.EntryDate = model.EntryDate; // store entry date
                payment.Notes = model.Notes;
                payment.PeriodID = PeriodID;
                payment.EntryType = paymentMethod.PayType;
                // Each line gets its own EntryID while PaymentID is shared by every line of this
                // call. Cancel finds lines by PaymentID and looks up their journals by EntryID.
                payment.EntryID = Guid.NewGuid().ToString();
                paymentID = payment.EntryID;

                invoiceHeader.Payments.Add(payment);

                updatedInvoices.Add(invoiceHeader);
            }

            // launch updates to database
            foreach (ARInvoiceHeaderModel item in updatedInvoices)
            {
                // Modify rewrites the header with Paid and PaidOff recomputed to include the new
                // line, then inserts that line through WritePayments.
                Modify(item);
            }

            if (RENBEDORBase.RENBEDORBase.Properties.AcctPackageInt == PropertiesModel.AcctPackageEnum.RENBEDOR)
            {
                // Periods are compared as strings, and a period that sorts before the open period
                // is refused with a validation error.
                if (PeriodID.CompareTo(JournalController.OpenPeriod()) < 0)
                    throw new RENBEDORValidationException("The accounting period for the specified date is closed");

                Recordset rs = new ADODB.Recordset();
                // The customer's name is used only in the journal description. A missing customer
                // stops posting with a not-found exception.
                rs.Open("SELECT LastName, FirstName FROM Customer WHERE CustNo = '" + Conn.SQLStr(model.CustNo) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
                if (rs.EOF)
                {
                    rs.Close();
                    throw new RENBEDORRecordNotFoundException("Customer could not be found");
                }
                // Trim removes the joining space when either name part is empty.
                string CustomerName = (ReadString(rs, "FirstName") + " " + ReadString(rs, "LastName")).Trim();
                rs.Close();

                // Stays null unless the pay type is cash, check or charge card, in which case it
                // is built just below. For Credit and TradeDiscount a header is built inside the
                // loop instead.
                JournalModel journalHeader = null;
                string CostCenter = "";

                // setup customer transaction to cash, check, or charge
                if (paymentMethod.PayType == ARPaymentMethodModel.TypeEnum.Cash
                    || paymentMethod.PayType == ARPaymentMethodModel.TypeEnum.ChargeCard
                    || paymentMethod.PayType == ARPaymentMethodModel.TypeEnum.Check)
                {
                    // create a journal record for the invoices to which payment(s) are tendered.
                    journalHeader = new JournalModel();
                    journalHeader.Active = true;
                    // The cost center becomes the memo on every journal line, and for checks it
                    // carries the check number.
                    switch (paymentMethod.PayType)
                    {
                        case ARPaymentMethodModel.TypeEnum.Cash: CostCenter = "Cash"; break;
                        case ARPaymentMethodModel.TypeEnum.Check: CostCenter = "Check " + model.CheckNumber; break;
                        case ARPaymentMethodModel.TypeEnum.ChargeCard: CostCenter = "Credit Card"; break;
                    }
                    journalHeader.TransType = JournalModel.TransTypeEnum.Receivables_Payment;
                    // TransID is the EntryID of the last line built above.
                    journalHeader.TransID = paymentID;
                    journalHeader.TransDate = model.CheckDate;
                    journalHeader.PeriodID = PeriodID;
                    journalHeader.Source = JournalModel.GLSourceEnum.eSourceReceivables;
                    journalHeader.TransDesc = "Payment " + CustomerName;
                }

                // Running total of the appended lines' amounts. It becomes the single balancing
                // line against the payment method's account.
                decimal Amount = 0.0M;

                // customer credit account excluded from trade discount entries
                // customer credit account excluded from customer credit entries
                // customer credit account excluded from finance charge entries
                foreach (ARInvoiceHeaderModel invoice in updatedInvoices)
                {
                    // Every payment on each updated invoice is visited. Loaded lines have state
                    // None, so only the lines appended by this call, still marked Add, contribute
                    // journal lines.
                    foreach (ARPaymentModel payment in invoice.Payments)
                    {
                        // create journal entry for customer status type entries
                        if (paymentMethod.PayType == ARPaymentMethodModel.TypeEnum.Credit
                        || paymentMethod.PayType == ARPaymentMethodModel.TypeEnum.TradeDiscount)
                        {
                            // write journal record for customer status entry
                            journalHeader = new JournalModel();
                            journalHeader.Active = true;
                            journalHeader.TransID = paymentID;
                            journalHeader.TransDate = model.CheckDate;
                            journalHeader.PeriodID = PeriodID;
                            journalHeader.Source = JournalModel.GLSourceEnum.eSourceReceivables;
                            journalHeader.TransDesc = "Credit " + model.CustNo;
                        }

                        // Write journal entry for the tender type of the transaction
                        if (payment.OperationState == BaseModel.OperationStateEnum.Add)
                        {
                            JournalDetailModel journalLine = new JournalDetailModel();
                            journalLine.OperationState = BaseModel.OperationStateEnum.Add;
                            journalLine.EntryID = payment.EntryID;
                            journalLine.AccountID = ChartOfAccountController.IDFromAccount(payment.Account);
                            // The line's amount is negated onto the line's own account and also
                            // added to Amount, so a 100.00 payment gives -100.00 here and 100.00
                            // later on the balancing line.
                            journalLine.Amount = -payment.Amount;
                            // The department comes from the line's invoice, so each line is tagged
                            // with its own invoice's department. The balancing line carries no
                            // department.
                            journalLine.DeptID = DepartmentController.IDFromDept(invoice.Department);
                            journalLine.CostType = JournalModel.CostTypeEnum.eTypeNone;
                            journalLine.Memo = CostCenter;
                            journalLine.Cleared = JournalModel.ClearedEnum.eClearedOpen;
                            journalHeader.Journal.Add(journalLine);

                            Amount += payment.Amount; // aggregate amounts into one amount at the end
                        }

                        // Write journal entry for the tender type of the transaction
                        if (paymentMethod.PayType == ARPaymentMethodModel.TypeEnum.Credit
                        || paymentMethod.PayType == ARPaymentMethodModel.TypeEnum.TradeDiscount)
                        {
                            JournalDetailModel journalLine = new JournalDetailModel();
                            journalLine.OperationState = BaseModel.OperationStateEnum.Add;
                            journalLine.AccountID = ChartOfAccountController.IDFromAccount(paymentMethod.Account);
                            // Amount holds the running total up to this point, so for the credit
                            // types each posted balancing line equals the sum of the Add lines
                            // seen so far.
                            journalLine.Amount = Amount; // aggregated amounts into one amount
                            journalLine.CostType = JournalModel.CostTypeEnum.eTypeNone;
                            journalLine.Memo = CostCenter;
                            journalLine.Cleared = JournalModel.ClearedEnum.eClearedOpen;
                            journalHeader.Journal.Add(journalLine);

                            JournalSaveOptionsModel criteria = new JournalSaveOptionsModel();
                            // Lets the journal post even when the related job is closed.
                            criteria.AllowTransToClosedJob = true;
                            // Posts inside the loop, so credit and trade discount journals are
                            // saved once per payment line visited.
                            JournalController.Add(journalHeader, criteria);

                        } // journal entry for credits
                    }
                }

                // journal entry for cash, check and credit card
                if (paymentMethod.PayType == ARPaymentMethodModel.TypeEnum.Cash
                    || paymentMethod.PayType == ARPaymentMethodModel.TypeEnum.ChargeCard
                    || paymentMethod.PayType == ARPaymentMethodModel.TypeEnum.Check)
                {
                    // One balancing line against the payment method's account covers the whole
                    // tender. Items of 40.00 and 60.00 give lines of -40.00 and -60.00 plus this
                    // line of 100.00, so the journal nets to zero.
                    JournalDetailModel journalLine = new JournalDetailModel();
                    journalLine.OperationState = BaseModel.OperationStateEnum.Add;
                    journalLine.AccountID = ChartOfAccountController.IDFromAccount(paymentMethod.Account);
                    journalLine.Amount = Amount; // aggregated amounts into one amount
                    journalLine.CostType = JournalModel.CostTypeEnum.eTypeNone;
                    journalLine.Memo = CostCenter;
                    journalLine.Cleared = JournalModel.ClearedEnum.eClearedOpen;
                    journalHeader.Journal.Add(journalLine);

                    JournalSaveOptionsModel criteria = new JournalSaveOptionsModel();
                    criteria.AllowTransToClosedJob = true;
                    // Posted once, after all invoices have been processed.
                    JournalController.Add(journalHeader, criteria);
                }
            }
        }

        /// <summary>
        /// Will cleanly cancel/unpost all payments for an applied payment
        /// </summary>
        /// <param name="paymentID">Payment shared by all invoices, allows for applied payment</param>
        /// <param name="saveCriteria">Options used when voiding the journal entries</param>
        public static void Cancel(string paymentID, JournalSaveOptionsModel saveCriteria)
        {
            // Rebuilds the transaction by PaymentID, which throws not-found if no RecLed line
            // carries that id. Its items name the invoices to reload.
            ARApplyTransactionModel conditions = LoadAppliedPayment(paymentID);

            List<ARInvoiceHeaderModel> updatedInvoices = new List<ARInvoiceHeaderModel>();

            foreach (ARApplyTransactionItemModel invoice in conditions.Items) // rebuild list of invoices
            {
                // Reloading gives headers with their currently stored lines, so the Delete marks
                // below refer to rows that exist.
                ARInvoiceHeaderModel header = Load(conditions.CustNo, invoice.Invoice);
                updatedInvoices.Add(header);
            }

            // mark each related payment record for delete and delete journal records
            foreach (ARInvoiceHeaderModel invoice in updatedInvoices)
            {
                // Only lines of this payment are marked. Other lines keep state None and are
                // rewritten only if WritePayments renumbers them.
                List<ARPaymentModel> modPayments = invoice.Payments.Where(n => n.PaymentID.Equals(paymentID)).ToList();
                foreach (ARPaymentModel payment in modPayments)
                {
                    // delete journal entries
                    try
                    {
                        // Each line's EntryID is looked up as a journal transaction and voided. A
                        // not-found result is ignored, and any other exception propagates before
                        // the line is marked.
                        JournalModel journal = JournalController.Load(payment.EntryID, false);
                        journal.VoidDesc = "Payment Canceled";
                        JournalController.Void(journal, saveCriteria, false);
                    }
                    catch (RENBEDORRecordNotFoundException ex)
                    {
                        // not all payment types are in the journal
                    }
                    catch (Exception ex)
                    {
                        throw ex;
                    }

                    // mark payment for deleting
                    payment.OperationState = BaseModel.OperationStateEnum.Delete;
                }
                // Read after this payment's lines are marked Delete and before Modify saves them.
                // Its value decides below whether an emptied credit or prepayment header is
                // removed.
                bool HasOtherPayments = invoice.IsAnyActivePayments;

                // save marked payments and update paid field if necessary
                Modify(invoice);

                // Only open credits, and prepayments with a zero invoice amount, are removed, and
                // only when HasOtherPayments is false. Ordinary invoices remain with a reduced
                // Paid.
                if ((invoice.RecordType == ARInvoiceHeaderModel.RecordTypeEnum.OpenCredit) ||
                    ((invoice.RecordType == ARInvoiceHeaderModel.RecordTypeEnum.Prepayment) && (invoice.InvoiceAmount == 0.0000m)))
                {
                    // if there are other payments on a credit/prepayment record they should not be deleted
                    if (!HasOtherPayments) Delete(invoice.CustNo, invoice.Invoice);
                }
            }
        }

        /// <summary>
        /// Saves the finance-charge header through Add, which assigns it a new TransactionID and
        /// throws before any posting if the header already exists. Under the accounting-package
        /// check it then posts a two-line journal under that id: InvoiceAmount to the AR account
        /// and its negation to the income account, for example 25.00 and -25.00.
        /// </summary>
        public static void AddFinanceCharge(ARInvoiceHeaderModel model)
        {
            Add(model);

            if (RENBEDORBase.RENBEDORBase.Properties.AcctPackageInt == PropertiesModel.AcctPackageEnum.RENBEDOR)
            {
                // post the journal entry
                string PeriodID = JournalController.PeriodFromDate(model.DueDate);

                // The period and the transaction date both come from DueDate, which maps to the
                // InvDate column.
                JournalModel journal = new JournalModel();
                journal.Active = true;
                journal.TransDate = model.DueDate;
                journal.TransID = model.TransactionID;
                journal.PeriodID = PeriodID;
                journal.Source = JournalModel.GLSourceEnum.eSourceReceivables;
                journal.TransDesc = "Finance Charge " + model.Invoice;
                journal.TransType = JournalModel.TransTypeEnum.Receivables_Header_Debit;

                {
                    JournalDetailModel temp = new JournalDetailModel();
                    temp.OperationState = BaseModel.OperationStateEnum.Add;
                    temp.AccountID = ChartOfAccountController.IDFromAccount(model.ARAccount);
                    temp.Amount = model.InvoiceAmount;
                    temp.CostType = JournalModel.CostTypeEnum.eTypeNone;
                    temp.Memo = model.Notes;
                    journal.Journal.Add(temp);
                }

                {
                    JournalDetailModel temp = new JournalDetailModel();
                    temp.OperationState = BaseModel.OperationStateEnum.Add;
                    temp.AccountID = ChartOfAccountController.IDFromAccount(model.IncomeAccount);
                    temp.Amount = -model.InvoiceAmount;
                    temp.CostType = JournalModel.CostTypeEnum.eTypeNone;
                    temp.Memo = model.Notes;
                    journal.Journal.Add(temp);
                }

                // Default save options are used here, unlike Apply, which allows posting to closed
                // jobs.
                JournalController.Add(journal, new JournalSaveOptionsModel());
            }
        }

        /// <summary>
        /// Reads one header by customer and invoice and attaches all of its RecLed lines through
        /// LoadPayments. It throws not-found when no header matches, and the recordset is closed on
        /// every exit, including when LoadPayments fails.
        /// </summary>
        public static ARInvoiceHeaderModel Load(string CustNo, string Invoice)
        {
            ARInvoiceHeaderModel Header = null;

            Recordset rs = new ADODB.Recordset();
            rs.Open("SELECT * FROM Receivab WHERE CustNo = '" + Conn.SQLStr(CustNo) + "' and Invoice = '" + Conn.SQLStr(Invoice) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            if (!rs.EOF)
            {
                Header = new ARInvoiceHeaderModel();
                Header.Agreement = ReadString(rs, "AgrmtNo");
                Header.ARAccount = ReadString(rs, "Acct");
                Header.CustNo = ReadString(rs, "CustNo");
                Header.Department = ReadString(rs, "Dept");
                // The InvDate column is held as DueDate, and GetAgedBalances ages balances by the
                // same column.
                Header.DueDate = ReadDateTime(rs, "InvDate");
                // The LateCredit column is held as IncomeAccount, which is the income side of the
                // finance charge journal.
                Header.IncomeAccount = ReadString(rs, "LateCredit");
                Header.Invoice = ReadString(rs, "Invoice");
                // Money columns are read as double and converted to decimal. WriteFields converts
                // back to double when writing.
                Header.InvoiceAmount = (decimal)ReadDouble(rs, "InvAmt");
                Header.Job = ReadString(rs, "JobNumber");
                Header.LastPaidDate = ReadDateTimeNull(rs, "LastPaid");
                Header.LocNo = ReadString(rs, "LocNo");
                Header.Notes = ReadString(rs, "Notes");
                Header.Paid = (decimal)ReadDouble(rs, "Paid");
                Header.PaidOffDate = ReadDateTimeNull(rs, "PaidOff");
                Header.PeriodID = ReadString(rs, "Period");
                // Only the code P counts as posted.
                Header.Posted = ReadString(rs, "Post").Equals("P");
                Header.RecordType = TranslateInvoiceRecordType(ReadString(rs, "Type"));
                Header.TransactionID = ReadString(rs, "TransID");

                try
                {
                    Header.Payments = LoadPayments(CustNo, Invoice);
                }
                catch (Exception ex)
                {
                    rs.Close();
                    throw ex;
                }
            }
            else
            {
                rs.Close();
                throw new RENBEDORRecordNotFoundException("Could not find invoice in receivables");
            }

            rs.Close();

            return Header;
        }

        private static ARInvoiceHeaderModel.RecordTypeEnum TranslateInvoiceRecordType(string szType)
        {
            switch (szType)
            {
                case "P": return ARInvoiceHeaderModel.RecordTypeEnum.Prepayment;
                case "O": return ARInvoiceHeaderModel.RecordTypeEnum.OpenCredit;
                case "F": return ARInvoiceHeaderModel.RecordTypeEnum.FinanceCharge;
                default: return ARInvoiceHeaderModel.RecordTypeEnum.Invoice;
            }
        }

        /// <summary>
        /// Reads every RecLed line for one invoice into models marked None. The query has no ORDER
        /// BY, and WritePayments assigns counters following the order of this list.
        /// </summary>
        public static List<ARPaymentModel> LoadPayments(string CustNo, string Invoice)
        {
            List<ARPaymentModel> list = new List<ARPaymentModel>();
            Recordset rs = new ADODB.Recordset();

            rs.Open("SELECT * FROM RecLed WHERE CustNo = '" + Conn.SQLStr(CustNo) + "' and Invoice = '" + Conn.SQLStr(Invoice) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            while (!rs.EOF)
            {
                ARPaymentModel model = new ARPaymentModel();
                model.PaymentID = ReadString(rs, "PaymentID");
                model.Account = ReadString(rs, "Debit");
                model.Amount = (decimal)ReadDouble(rs, "Amount");
                model.AppliedFromID = ReadString(rs, "AppliedFromID");
                model.CheckDate = ReadDateTime(rs, "CkDate");
                model.CheckNumber = ReadString(rs, "CkNo");
                // Counter is stored as text such as 003 and parsed to 3. A non-numeric value makes
                // int.Parse throw.
                model.Counter = int.Parse(ReadString(rs, "Counter"));
                // OriginalCounter keeps the stored key, so WritePayments can still find the row
                // after Counter is renumbered.
                model.OriginalCounter = model.Counter;
                model.DepositDate = ReadDateTimeNull(rs, "DepositDate");
                model.DepositNumber = ReadString(rs, "DepNo");
                model.EntryDate = ReadDateTime(rs, "EntryDate");
                model.EntryID = ReadString(rs, "EntryID");
                // The codes X, R, C and T map to pay types. Any other code, including the A that
                // WritePaymentFields writes for cash, reads as Cash.
                switch (ReadString(rs, "Type"))
                {
                    case "X": model.EntryType = ARPaymentMethodModel.TypeEnum.Check; break;
                    case "R": model.EntryType = ARPaymentMethodModel.TypeEnum.ChargeCard; break;
                    case "C": model.EntryType = ARPaymentMethodModel.TypeEnum.Credit; break;
                    case "T": model.EntryType = ARPaymentMethodModel.TypeEnum.TradeDiscount; break;
                    default: model.EntryType = ARPaymentMethodModel.TypeEnum.Cash; break;
                }
                model.Notes = ReadString(rs, "Notes");
                model.PaymentMethod = ReadString(rs, "PayMethod");
                model.PeriodID = ReadString(rs, "Period");
                model.Posted = ReadString(rs, "Post").Equals("P");
                model.QuickBooksCreditTxnID = ReadString(rs, "QBCreditTxnID");
                model.Source = ReadString(rs, "Source").Equals("S") ? ARPaymentModel.SourceEnum.Sales : ARPaymentModel.SourceEnum.Receivables;
                // None marks the line as unchanged until a caller sets Add, Modify or Delete.
                model.OperationState = BaseModel.OperationStateEnum.None;
                // A missing card record is ignored. Any other failure closes the recordset before
                // rethrowing.
                if (!string.IsNullOrEmpty(ReadString(rs, "CrSerial")))
                {
                    try
                    {
                        model.CreditCard = ARCreditCardController.Load(CustNo, ReadString(rs, "CrSerial"));
                    }
                    catch (RENBEDORRecordNotFoundException ex)
                    {
                        // there are a few credit cards that don't have parent records
                    }
                    catch (Exception ex)
                    {
                        rs.Close();
                        throw ex;
                    }
                }
                list.Add(model);
                rs.MoveNext();
            }

            rs.Close();

            return list;
        }

        /// <summary>
        /// Adds a new record
        /// </summary>
        /// <param name="model"></param>
        public static void Add(ARInvoiceHeaderModel model)
        {
            Recordset rs = new Recordset();
            // A fresh TransactionID replaces any value the caller set. AddFinanceCharge reads it
            // afterwards as its journal TransID.
            model.TransactionID = Guid.NewGuid().ToString();

            // Opened as updatable. A matching row makes the add fail with already-exists before
            // anything is written.
            rs.Open("SELECT * FROM Receivab WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' AND [Invoice] = '" + Conn.SQLStr(model.Invoice) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            if (!rs.EOF)
            {
                rs.Close();
                throw new RENBEDORRecordAlreadyExistsException("Receivables header record already exists");
            }

            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();

            // Payments are written after the header row, and only lines marked Add are inserted
            // for a new header.
            WritePayments(model);
            UpdateAgreementLastPaidDate(model);
            AutoRenewAgreement(model);
        }

        /// <summary>
        /// Modifies an existing record
        /// </summary>
        /// <param name="model"></param>
        public static void Modify(ARInvoiceHeaderModel model)
        {
            Recordset rs = new Recordset();
            // Ordinary invoices are matched by invoice number alone, and other record types by
            // customer and invoice. The customer check below then refuses to overwrite a row
            // stored under a different customer.
            if (model.RecordType == ARInvoiceHeaderModel.RecordTypeEnum.Invoice)
            {
                rs.Open("SELECT * FROM Receivab WHERE [Invoice] = '" + Conn.SQLStr(model.Invoice) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            }
            else
            {
                rs.Open("SELECT * FROM Receivab WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' AND [Invoice] = '" + Conn.SQLStr(model.Invoice) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            }

            if (rs.EOF)
            {
                rs.Close();
                throw new RENBEDORRecordNotFoundException("Record not found");
            }

            string CustOnFile = ReadString(rs, "CustNo");

            if (!CustOnFile.Equals(model.CustNo))
            {
                rs.Close();
                throw new RENBEDORValidationException("The receivable for this invoice was originally recorded for customer '" + CustOnFile + "'.  The invoice can't be saved.  Please contact RENBEDOR Accounting support.");
            }

            // Edit, write and Update commit the header first; the payment rows follow in
            // WritePayments.
            rs.Edit();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();

            WritePayments(model);
            UpdateAgreementLastPaidDate(model);
            AutoRenewAgreement(model);
        }

        private static void WriteFields(ADODB.Recordset rs, ARInvoiceHeaderModel model)
        {
            // Paid is recomputed from every payment not marked Delete, so deleting lines lowers it
            // before the header is stored.
            model.Paid = model.Payments.Where(n => n.OperationState != BaseModel.OperationStateEnum.Delete).Select(n => n.Amount).Sum();

            // When Paid equals InvoiceAmount exactly, PaidOff is stamped with today's date,
            // keeping any earlier date; otherwise it is cleared. An invoice of 100.00 with 60.00
            // and 40.00 paid is paid off, while 60.00 alone clears PaidOff. GetAgedBalances skips
            // rows whose PaidOff is set.
            if (model.Paid == model.InvoiceAmount)
            {
                if (model.PaidOffDate == null) model.PaidOffDate = DateTime.Now.Date;
            }
            else
            {
                model.PaidOffDate = null;
            }

            DateTime? LastPaid = null;
            foreach (ARPaymentModel model2 in model.Payments)
            {
                if (model2.OperationState != BaseModel.OperationStateEnum.Delete)
                {
                    // Keeps the latest CheckDate among the remaining payments. With none left,
                    // LastPaid stays null.
                    if ((LastPaid.HasValue) ? (model2.CheckDate > LastPaid) : true) LastPaid = model2.CheckDate;
                }
            }
            model.LastPaidDate = LastPaid;

            Write(rs, "AgrmtNo", model.Agreement);
            Write(rs, "Acct", model.ARAccount);
            Write(rs, "CustNo", model.CustNo);
            Write(rs, "Dept", model.Department);
            Write(rs, "InvDate", model.DueDate);
            Write(rs, "LateCredit", model.IncomeAccount);
            Write(rs, "Invoice", model.Invoice);
            Write(rs, "InvAmt", (double)model.InvoiceAmount);
            Write(rs, "JobNumber", model.Job);
            Write(rs, "LastPaid", model.LastPaidDate);
            Write(rs, "LocNo", model.LocNo);
            Write(rs, "Notes", model.Notes);
            Write(rs, "Paid", (double)model.Paid);
            Write(rs, "PaidOff", model.PaidOffDate);
            Write(rs, "Period", model.PeriodID);
            Write(rs, "Post", model.Posted ? "P" : "");
            // Invoice is written as I, which TranslateInvoiceRecordType reads back through its
            // default branch.
            switch (model.RecordType)
            {
                case ARInvoiceHeaderModel.RecordTypeEnum.Prepayment: Write(rs, "Type", "P"); break;
                case ARInvoiceHeaderModel.RecordTypeEnum.OpenCredit: Write(rs, "Type", "O"); break;
                case ARInvoiceHeaderModel.RecordTypeEnum.FinanceCharge: Write(rs, "Type", "F"); break;
                default: Write(rs, "Type", "I"); break;
            }
            Write(rs, "TransID", model.TransactionID);
        }

        /// <summary>
        /// Walks a copy of the payment list in order and applies each line's state while keeping
        /// three-digit counters. NextCounter is the number the next added line takes, and Reset
        /// stays true only until the first kept or added line.
        /// </summary>
        public static void WritePayments(ARInvoiceHeaderModel model)
        {
            int NextCounter = 1;
            bool Reset = true;
            foreach (ARPaymentModel model2 in model.Payments.ToList())
            {
                switch (model2.OperationState)
                {
                    case BaseModel.OperationStateEnum.Add:
                        // A card record is added when a name or a number is set, or when a type is
                        // set. A card with all three empty is not saved.
                        if (!(string.IsNullOrEmpty(model2.CreditCard.Name) && string.IsNullOrEmpty(model2.CreditCard.Number)) || !string.IsNullOrEmpty(model2.CreditCard.Type))
                            ARCreditCardController.Add(model.CustNo, model2.CreditCard);

                        // A new line takes NextCounter. On an invoice holding 001 and 002, the
                        // loop has set NextCounter to 3 by this point, so the new line gets 003.
                        model2.Counter = NextCounter++;

                        Recordset rs = new Recordset();
                        // Counter is matched as text padded to three digits, the format
                        // WritePaymentFields stores.
                        rs.Open("SELECT * FROM RecLed WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' AND [Invoice] = '" + Conn.SQLStr(model.Invoice) + "' and [Counter] = '" + model2.Counter.ToString("000") + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
                        if (!rs.EOF)
                        {
                            rs.Close();
                            throw new RENBEDORRecordAlreadyExistsException("Receivables payment record already exists");
                        }

                        rs.AddNew();
                        WritePaymentFields(rs, model.CustNo, model.Invoice, model2);
                        rs.Update();
                        rs.Close();

                        Reset = false;
                        break;

                    case BaseModel.OperationStateEnum.None:
                    case BaseModel.OperationStateEnum.Modify:

                        // set the initial counter to one, because find the max will return an empty string
                        if (Reset && (model2.Counter != 1))
                        {
                            model2.Counter = 1;
                            model2.OperationState = BaseModel.OperationStateEnum.Modify;
                        }

                        if (model2.OperationState == BaseModel.OperationStateEnum.Modify)
                        {
                            // A card with an id is updated while it still has a name, number or
                            // type, and deleted when all three are empty. Without an id, a card is
                            // added only when it has content.
                            if (!string.IsNullOrEmpty(model2.CreditCard.ID))
                            {
                                if (!(string.IsNullOrEmpty(model2.CreditCard.Name) && string.IsNullOrEmpty(model2.CreditCard.Number)) || !string.IsNullOrEmpty(model2.CreditCard.Type))
                                {
                                    ARCreditCardController.Modify(model.CustNo, model2.CreditCard);
                                }
                                else
                                {
                                    ARCreditCardController.Delete(model.CustNo, model2.CreditCard.ID);
                                }
                            }
                            else
                            {
                                if (!(string.IsNullOrEmpty(model2.CreditCard.Name) && string.IsNullOrEmpty(model2.CreditCard.Number)) || !string.IsNullOrEmpty(model2.CreditCard.Type))
                                    ARCreditCardController.Add(model.CustNo, model2.CreditCard);
                            }

                            Recordset rs1 = new ADODB.Recordset();
                            // The row is found by OriginalCounter, so a renumbered line rewrites
                            // its stored row under the new Counter.
                            rs1.Open("SELECT * FROM RecLed WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' AND [Invoice] = '" + Conn.SQLStr(model.Invoice) + "' and [Counter] = '" + model2.OriginalCounter.ToString("000") + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
                            if (rs1.EOF)
                            {
                                rs1.Close();
                                throw new RENBEDORRecordAlreadyExistsException("Could not find record");
                            }
                            rs1.Edit();
                            WritePaymentFields(rs1, model.CustNo, model.Invoice, model2);
                            rs1.Update();
                            rs1.Close();
                        }
                        // Added lines after this one continue from this line's counter.
                        NextCounter = model2.Counter + 1;
                        Reset = false;
                        break;

                    case BaseModel.OperationStateEnum.Delete:
                        Recordset rs2 = new ADODB.Recordset();
                        // The stored row is removed by its original counter. If no row is found,
                        // an exception is thrown.
                        rs2.Open("SELECT * FROM RecLed WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' AND [Invoice] = '" + Conn.SQLStr(model.Invoice) + "' and [Counter] = '" + model2.OriginalCounter.ToString("000") + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
                        if (rs2.EOF)
                        {
                            rs2.Close();
                            throw new RENBEDORRecordAlreadyExistsException("Could not find record");
                        }
                        rs2.Delete();
                        rs2.Close();
                        // A line added right after this may reuse the deleted line's number,
                        // because that row has already been removed.
                        NextCounter = model2.Counter;
                        break;
                }
            }
        }

        /// <summary>
        /// Copies one payment to a RecLed row, storing Counter as three-digit text and Type as X,
        /// R, C, T or A, which LoadPayments maps back. CrSerial takes CreditCard.ID, so CreditCard
        /// is dereferenced here.
        /// </summary>
        private static void WritePaymentFields(Recordset rs, string CustNo, string Invoice, ARPaymentModel model)
        {
            Write(rs, "CustNo", CustNo);
            Write(rs, "Invoice", Invoice);
            Write(rs, "PaymentID", model.PaymentID);
            Write(rs, "Debit", model.Account);
            Write(rs, "Amount", (double)model.Amount);
            Write(rs, "AppliedFromID", model.AppliedFromID);
            Write(rs, "CkDate", model.CheckDate);
            Write(rs, "CkNo", model.CheckNumber);
            Write(rs, "Counter", model.Counter.ToString("000"));
            Write(rs, "DepositDate", model.DepositDate);
            Write(rs, "DepNo", model.DepositNumber);
            Write(rs, "EntryDate", model.EntryDate);
            Write(rs, "EntryID", model.EntryID);
            Write(rs, "Notes", model.Notes);
            switch (model.EntryType)
            {
                case ARPaymentMethodModel.TypeEnum.Check: Write(rs, "Type", "X"); break;
                case ARPaymentMethodModel.TypeEnum.ChargeCard: Write(rs, "Type", "R"); break;
                case ARPaymentMethodModel.TypeEnum.Credit: Write(rs, "Type", "C"); break;
                case ARPaymentMethodModel.TypeEnum.TradeDiscount: Write(rs, "Type", "T"); break;
                default: Write(rs, "Type", "A"); break;
            }
            Write(rs, "PayMethod", model.PaymentMethod);
            Write(rs, "Period", model.PeriodID);
            Write(rs, "Post", model.Posted ? "P" : "");
            Write(rs, "QBCreditTxnID", model.QuickBooksCreditTxnID);
            Write(rs, "Source", model.Source == ARPaymentModel.SourceEnum.Sales ? "S" : "R");
            Write(rs, "CrSerial", model.CreditCard.ID);
        }

        /// <summary>
        /// Updates the last paid date in the agreement
        /// </summary>
        /// <param name="invoice">The invoice being paid</param>
        private static void UpdateAgreementLastPaidDate(ARInvoiceHeaderModel invoice)
        {
            // Runs only for invoices tied to both an agreement and a department. The ServAgr row
            // changes only when its Dept equals the invoice's department.
            if (!string.IsNullOrEmpty(invoice.Agreement) && !string.IsNullOrEmpty(invoice.Department))
            {
                Recordset rs = new ADODB.Recordset();
                rs.Open("SELECT Dept, LastPaid FROM ServAgr WHERE CustNo = '" + Conn.SQLStr(invoice.CustNo) + "' and LocNo = '" + Conn.SQLStr(invoice.LocNo) + "' and AgrmtNo = '" + Conn.SQLStr(invoice.Agreement) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
                if (!rs.EOF)
                {
                    if (ReadString(rs, "Dept").Equals(invoice.Department))
                    {
                        DateTime? LastPaid = ReadDateTimeNull(rs, "LastPaid");

                        foreach (var record in invoice.Payments)
                        {
                            // Starts from the stored date and keeps the latest CheckDate over the
                            // invoice's payments. The stored date therefore only moves later, or
                            // fills in when it was null.
                            if ((LastPaid.HasValue) ? (LastPaid.Value < record.CheckDate) : true) LastPaid = record.CheckDate;
                        }

                        rs.Edit();
                        Write(rs, "LastPaid", LastPaid);
                        rs.Update();
                    }
                }
                rs.Close();
            }
        }

        private static void AutoRenewAgreement(ARInvoiceHeaderModel invoice)
        {
        }

        /// <summary>
        /// Deletes a record
        /// </summary>
        /// <param name="CustNo">Customer number</param>
        /// <param name="Invoice">Invoice Number</param>
        public static void Delete(string CustNo, string Invoice)
        {
            // Load throws not-found if the header is missing. Every line is marked Delete and
            // saved through Modify first, which removes the RecLed rows and rewrites the header
            // with Paid 0 before the header row itself is deleted.
            ARInvoiceHeaderModel model = Load(CustNo, Invoice);
            foreach (ARPaymentModel payment in model.Payments)
            {
                payment.OperationState = BaseModel.OperationStateEnum.Delete;
            }
            Modify(model);

            Conn.Execute("DELETE FROM Receivab WHERE CustNo = '" + Conn.SQLStr(CustNo) + "' and Invoice = '" + Conn.SQLStr(Invoice) + "'");
        }

        /// <summary>
        /// Totals every header of the customer whose PaidOff is null, using InvAmt minus Paid as
        /// each balance. Open credits and prepayments go to Credits. Other balances go into one
        /// bucket by days from InvDate to BaseDate (over 90, over 60 or over 30), and those of 30
        /// days or fewer count only in Balance. A 200.00 invoice with 50.00 paid, dated 45 days
        /// before BaseDate, adds 150.00 to both Balance and Over30.
        /// </summary>
        public static ARAgingModel GetAgedBalances(string CustNo, DateTime BaseDate)
        {
            ARAgingModel agedBalances = new ARAgingModel();

            Recordset rs = new ADODB.Recordset();
            rs.Open("SELECT [Type], InvAmt, Paid, InvDate FROM Receivab WHERE CustNo = '" + SQLControllerBase.Conn.SQLStr(CustNo) + "' and PaidOff IS NULL", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            while (!rs.EOF)
            {
                ARInvoiceHeaderModel.RecordTypeEnum Type = TranslateInvoiceRecordType(ReadString(rs, "Type"));
                decimal InvoiceAmount = (decimal)ReadDouble(rs, "InvAmt");
                decimal Paid = (decimal)ReadDouble(rs, "Paid");
                // Value throws when InvDate is null.
                DateTime DueDate = ReadDateTimeNull(rs, "InvDate").Value;
                decimal Balance = InvoiceAmount - Paid;

                agedBalances.Balance += Balance;
                if (Type == ARInvoiceHeaderModel.RecordTypeEnum.OpenCredit || Type == ARInvoiceHeaderModel.RecordTypeEnum.Prepayment)
                {
                    agedBalances.Credits += Balance;
                }
                else
                {
                    // Days counts whole days, so a balance exactly 90 days old lands in Over60,
                    // not Over90.
                    int DaysOld = (BaseDate - DueDate).Days;
                    if (DaysOld > 90)
                    {
                        agedBalances.Over90 += Balance;
                    }
                    else if (DaysOld > 60)
                    {
                        agedBalances.Over60 += Balance;
                    }
                    else if (DaysOld > 30)
                    {
                        agedBalances.Over30 += Balance;
                    }

                    // A RecDelinquentInt of zero turns off the delinquent total. Otherwise
                    // balances that are not finance charges and are at least that many days old
                    // are added, so a setting of 45 counts a balance aged exactly 45 days.
                    if (RENBEDORBase.RENBEDORBase.Properties.RecDelinquentInt != 0)
                    {
                        if (Type != ARInvoiceHeaderModel.RecordTypeEnum.FinanceCharge)
                        {
                            if (DaysOld >= RENBEDORBase.RENBEDORBase.Properties.RecDelinquentInt)
                            {
                                agedBalances.DelinquentAmount += Balance;
                            }
                        }
                    }
                }
                rs.MoveNext();
            }
            rs.Close();

            return agedBalances;
        }
    }
}
