/*
 * Hands out sequential, zero-padded numbers kept per name in the Counter table, where Next holds
 * the value the next caller will receive. The public enum overload maps each counter type to a
 * counter name, plus the table and column whose existing values it must not collide with. The
 * protected overload reads Next under a pessimistic lock, skips past values already used in that
 * column, stores the following value and returns the one it settled on. Missing counters are
 * created through AddCounter for most names, and a failure is retried once after a one-second
 * pause. GetValue reads Next without advancing it, and SetValue overwrites it.
 */
using SolveTia.Exceptions;
using SolveTia.Models;
using System;

namespace SolveTia.SQLControllers
{
    public class CounterController : SQLControllerBase
    {
        public enum CounterTypeEnum
        {
            Customer,
            Equipment,
            Dispatch,
            Agreement,
            Invoice,
            Vendor,
            MerchantWarehouse,
            Job,
            Employee,
            PurchaseOrder
        }

        /// <summary>
        /// Maps the type to its Counter row name and to the table and column checked for
        /// collisions. Job and MerchantWarehouse pass an empty table and field, so their numbers
        /// are never checked against existing records. Any enum value outside the listed ones is
        /// rejected.
        /// </summary>
        public static string GetNextValue(CounterTypeEnum counterType)
        {
            switch (counterType)
            {
                case CounterTypeEnum.Customer:
                    return CounterController.GetNextValue("Customer", "Customer", "CustNo");
                case CounterTypeEnum.Equipment:
                    return CounterController.GetNextValue("Equip", "Equip", "Counter");
                case CounterTypeEnum.Dispatch:
                    return CounterController.GetNextValue("Dispatch", "Dispatch", "Dispatch");
                case CounterTypeEnum.Agreement:
                    return CounterController.GetNextValue("Agreement", "ServAgr", "AgrmtNo");
                case CounterTypeEnum.Invoice:
                    return CounterController.GetNextValue("Invoice", "Sales", "Invoice");
                case CounterTypeEnum.Vendor:
                    return CounterController.GetNextValue("Vendor", "Vendor", "Vendor");
                case CounterTypeEnum.MerchantWarehouse:
                    return CounterController.GetNextValue("MerWareOrd", "", "");
                case CounterTypeEnum.Job:
                    return CounterController.GetNextValue("Job", "", "");
                case CounterTypeEnum.Employee:
                    return CounterController.GetNextValue("Employee", "Employee", "EmpNo");
                case CounterTypeEnum.PurchaseOrder:
                    return CounterController.GetNextValue("PO", "PO", "PO");
                default:
                    throw new ESCValidationException("Invalid value");
            }
        }

        /// <summary>
        /// The returned string is the number to use now, and Next is left one past it. recursed
        /// marks the single retry made from the catch block.
        /// </summary>
        protected static string GetNextValue(string key, string table, string field, bool recursed = false)
        {
            //First, make sure the counter matches the last digit for that type.
            //So, if one of the customers are 0000010000 and another is 0000000005, set the 0000010000 to 0000010001 and the other one 
            //to 0000010002.
            string nextValue = "", currentValue = "";
            ADODB.Recordset rsCounter = new ADODB.Recordset();
            ADODB.Recordset rsTable = new ADODB.Recordset();
            try
            {
                // Keyset cursor with pessimistic locking, so the row can be edited and stays
                // locked from Edit until Update.
                rsCounter.Open("SELECT * FROM [Counter] WHERE [Name] = '" + CounterController.Conn.SQLStr(key) + "'", CounterController.Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic, -1);

                if (!rsCounter.EOF)
                {
                    currentValue = ReadString(rsCounter, "Next");
                    // An empty field skips the collision scan and hands out Next as stored.
                    if (!string.IsNullOrEmpty(field))
                    {
                        rsTable.Open("SELECT " + field + " FROM " + table + " WHERE " + field + " = '" + CounterController.Conn.SQLStr(currentValue) + "'", CounterController.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);

                        // The scan runs only when the stored Next is already taken; otherwise Next
                        // is used unchanged.
                        if (!rsTable.EOF)
                        {
                            rsTable.Close();
                            // Walks the used values at or above Next in the order the database
                            // sorts them, advancing the candidate while each row equals it.
                            // Example: with Next 0000005 and rows 0000005, 0000006, 0000009, the
                            // candidate becomes 6, then 7, then the loop stops at 9 and keeps
                            // 0000007.
                            rsTable.Open("SELECT " + field + " FROM " + table + " WHERE " + field + " >= '" + CounterController.Conn.SQLStr(currentValue) + "' ORDER BY " + field, CounterController.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);
                            while (!rsTable.EOF)
                            {
                                if (ReadString(rsTable, field) != currentValue)
                                {
                                    //We found one that's different - break out now.
                                    break;
                                }
                                rsTable.MoveNext();
                                // The format string has as many zeros as the current value has
                                // characters, so 0000007 plus one becomes 0000008. A value that
                                // outgrows the width gains a digit: 9999 plus one gives 10000.
                                currentValue = (int.Parse(currentValue) + 1).ToString("".PadRight(currentValue.Length, '0'));
                            }
                        }
                        rsTable.Close();
                    }

                    // Stores the value after the chosen one, so with currentValue 0000007 the row
                    // is updated to 0000008 and 0000007 is returned.
                    nextValue = (int.Parse(currentValue) + 1).ToString("".PadRight(currentValue.Length, '0'));

                    //A lot of places expect there to be at least two digits for a counter (a two character name is 
                    //to make the filenames sort correctly).  So, we'll force a leading 1 and the string will surround 
                    //it with another leading 0....
                    if (int.Parse(nextValue) == 0)
                        nextValue = "1" + nextValue;

                    // Edit, Write and Update must run in this order. An exception between them
                    // leaves an edit pending, which the catch block cancels.
                    rsCounter.Edit();
                    Write(rsCounter, "Next", nextValue);
                    rsCounter.Update();
                    rsCounter.Close();
                }
                else
                {
                    //There is no counter in the list.  That means we have to create it.
                    rsCounter.Close();
                    // Creates the row with a starting width, then recurses through the enum
                    // overload, which now finds it. For Job the new row holds 0000001; that value
                    // is returned and Next becomes 0000002.
                    switch (key)
                    {
                        case "Customer":
                            CounterController.AddCounter("Customer", 7);
                            currentValue = CounterController.GetNextValue(CounterTypeEnum.Customer);
                            break;
                        case "Job":
                            CounterController.AddCounter("Job", 7);
                            currentValue = CounterController.GetNextValue(CounterTypeEnum.Job);
                            break;
                        // Dispatch and Invoice counters are not created automatically. Because
                        // these throws sit inside the try, the catch below retries once and then
                        // rethrows as a plain Exception carrying this message.
                        case "Dispatch":
                            throw new ESCRecordNotFoundException("The dispatch counter has not been set.  To fix the problem, use 'Dispatch' from the 'Public Utilities' to set a starting dispatch number.");
                        case "Invoice":
                            throw new ESCRecordNotFoundException("The invoice counter has not been set.  To fix the problem, use 'Set Invoice Counter' from the 'Sales' menu to set a starting invoice number.");
                        case "Vendor":
                            CounterController.AddCounter("Vendor", 4);
                            currentValue = CounterController.GetNextValue(CounterTypeEnum.Vendor);
                            break;
                        case "PO":
                            CounterController.AddCounter("PO", 15);
                            currentValue = CounterController.GetNextValue(CounterTypeEnum.PurchaseOrder);
                            break;
                        case "Employee":
                            CounterController.AddCounter("Employee", 4);
                            currentValue = CounterController.GetNextValue(CounterTypeEnum.Employee);
                            break;
                        case "MerWareOrd":
                            CounterController.AddCounter("MerWareOrd", 8);
                            currentValue = CounterController.GetNextValue(CounterTypeEnum.MerchantWarehouse);
                            break;
                        case "Agreement":
                            CounterController.AddCounter("Agreement", 7);
                            currentValue = CounterController.GetNextValue(CounterTypeEnum.Agreement);
                            break;
                        default:
                            throw new ESCRecordNotFoundException("Invalid counter name: " + key);
                    }
                }
                return currentValue;
            }
            catch (Exception ex)
            {
                // Releases the lock and any half-made edit before the retry reopens the same row.
                if (rsCounter.State != (int)ADODB.ObjectStateEnum.adStateClosed)
                {
                    if (rsCounter.EditMode != ADODB.EditModeEnum.adEditNone) rsCounter.CancelUpdate();
                    rsCounter.Close();
                }
                if (rsTable.State != (int)ADODB.ObjectStateEnum.adStateClosed)
                    rsTable.Close();

                //Wait 1 second - maybe someone else added it...
                if (recursed)
                {
                    // A failure on the retry is final and surfaces as a plain Exception holding
                    // only the original message.
                    throw new Exception("Could not retrieve the next number counter: " + ex.Message);
                }
                else
                {
                    System.Threading.Thread.Sleep(1000);
                    return CounterController.GetNextValue(key, table, field, true);
                }
            }
        }

        /// <summary>
        /// Inserts a Counter row whose Next is 1 padded to length digits; for example, length 4
        /// gives 0001. The select only supplies an updatable recordset, and its result is not
        /// examined before AddNew.
        /// </summary>
        public static void AddCounter(string key, int length)
        {
            ADODB.Recordset rs = new ADODB.Recordset();

            rs.Open("SELECT * FROM [Counter] WHERE [Name] = '" + CounterController.Conn.SQLStr(key) + "'", CounterController.Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1);

            rs.AddNew();
            Write(rs, "Name", key);
            Write(rs, "Next", 1.ToString("".PadRight(length, '0')));
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// Returns Next without advancing it, which is the number GetNextValue would hand out next
        /// unless that number is already used in the checked column. A missing row is created with
        /// the given width and read again, so the first call for a new key returns 1 padded to
        /// length.
        /// </summary>
        public static string GetValue(string key, int length)
        {
            string returnValue = "";
            ADODB.Recordset rs = new ADODB.Recordset();

            rs.Open("SELECT * FROM [Counter] WHERE [Name] = '" + CounterController.Conn.SQLStr(key) + "'", CounterController.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);

            if (rs.EOF)
            {
                rs.Close();
                AddCounter(key, length);
                return GetValue(key, length);
            }
            else
            {
                returnValue = ReadString(rs, "Next");
                rs.Close();
            }
            return returnValue;
        }

        /// <summary>
        /// Creates or overwrites the row for key, storing value exactly as given. No padding or
        /// collision check is applied, so later numbers take their width from this string.
        /// </summary>
        public static void SetValue(string key, string value)
        {
            ADODB.Recordset rs = new ADODB.Recordset();

            rs.Open("SELECT * FROM [Counter] WHERE [Name] = '" + CounterController.Conn.SQLStr(key) + "'", CounterController.Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1);

            if (rs.EOF)
                rs.AddNew();
            else
                rs.Edit();

            Write(rs, "Name", key);
            Write(rs, "Next", value);
            rs.Update();
            rs.Close();
        }

    }
}
