/*
 * Derives a memorized transaction's outstanding balance from the general journal and marks the
 * transaction active only while that balance is positive. It also fetches an agreement reserve
 * balance from a stored procedure. Both static methods use the base class connection, and both
 * store or return zero whenever the database gives back no usable value.
 */
using System;
using ADODB;

namespace SolveTia.SQLControllers
{
    public class AgreementReserveController : SQLControllerBase
    {
        public static void UpdateBalance(Models.MemorizedTransactionModel model)
        {
            try
            {
                decimal dflt = 0.0M;
                Recordset rs = new Recordset();
                // Only active, unvoided journal lines tied to this transaction are summed; when
                // none match, SUM yields NULL and dflt stays at zero.
                rs.Open("SELECT SUM(Amount) AS Amount FROM ViewGeneralJournal WHERE RelatedTransID = '" + Conn.SQLStr(Convert.ToString(model.ID)) + "' and Active = -1 and Voided = 0", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
                if (!rs.EOF)
                {
                    // The boxed value is unboxed as double before it becomes a decimal, because
                    // unboxing it straight to decimal would throw. The sum is negated, so a total
                    // of -250.00 gives a balance of 250.00.
                    if (!DBNull.Value.Equals(rs.Fields["Amount"].Value))
                        dflt = -((decimal)(double)rs.Fields["Amount"].Value);
                }
                rs.Close();

                // A zero or negative balance is stored as 0 and the transaction is deactivated; a
                // journal sum of +100 gives -100, so it lands here.
                if (dflt > 0M)
                {
                    model.RecurObject.Balance = dflt;
                    model.Active = true;
                }
                else
                {
                    model.RecurObject.Balance = 0M;
                    model.Active = false;
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public static decimal ReserveBalance(string MemorizedTransactionID)
        {
            decimal result;
            // A null or empty ID returns zero without touching the database.
            if (!String.IsNullOrEmpty(MemorizedTransactionID))
            {
                Command cmd = new Command();
                cmd.ActiveConnection = Conn.BaseConnection();
                cmd.CommandType = CommandTypeEnum.adCmdStoredProc;

                // Setup the command object
                cmd.CommandText = "FinLedger_ReturnAgreementReserveBalance";
                cmd.Parameters.Append(cmd.CreateParameter("MemorizedTransactionID", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 999, MemorizedTransactionID));
                // The output parameter comes back as a double. A NULL value, or one that cannot be
                // unboxed as double, falls through to zero below.
                cmd.Parameters.Append(cmd.CreateParameter("Result", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamOutput));

                // Execute the query
                object o1 = Type.Missing;
                object o2 = Type.Missing;
                cmd.Execute(out o1, ref o2, -1);

                // Go get the result
                if (!DBNull.Value.Equals(cmd.Parameters["Result"].Value))
                {
                    try
                    {
                        result = (decimal)(double)cmd.Parameters["Result"].Value;
                    }
                    catch
                    {
                        result = 0.0M;
                    }
                }
                else
                    result = 0.0M;
            }
            else
                result = 0.0M;
            return result;
        }
    }
}
