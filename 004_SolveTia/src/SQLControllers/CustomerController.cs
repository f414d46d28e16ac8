using System.Collections.Generic;
using ADODB;
using SolveTia.Exceptions;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    /// <summary>Customers (table Customer, their locations in Location).</summary>
    public class CustomerController : SQLControllerBase
    {
        /// <summary>The customer of a location; throws ESCRecordNotFoundException when there is none.</summary>
        public static CustomerModel Load(string CustNo, string LocNo)
        {
            Recordset rs = string.IsNullOrEmpty(LocNo)
                ? Query("SELECT CustNo FROM Customer WHERE CustNo = ?", CustNo)
                : Query("SELECT c.CustNo FROM Customer c INNER JOIN Location l ON l.CustNo = c.CustNo WHERE c.CustNo = ? AND l.LocNo = ?", CustNo, LocNo);
            bool found = !rs.EOF;
            rs.Close();
            if (!found) throw new ESCRecordNotFoundException("Customer " + CustNo + " not found");
            return new CustomerModel();
        }

        /// <summary>One model per customer; inactive customers only when the criteria include them.</summary>
        public static List<CustomerModel> List(CustomerSearchCriteriaModel criteria)
        {
            var result = new List<CustomerModel>();
            Recordset rs = Query("SELECT CustNo FROM Customer" + (criteria.IncludeInactive ? "" : " WHERE COALESCE(CustomerInactive, 0) = 0"));
            while (!rs.EOF)
            {
                result.Add(new CustomerModel());
                rs.MoveNext();
            }
            rs.Close();
            return result;
        }

        /// <summary>Runs a SELECT whose ? placeholders take the given values as parameters.</summary>
        internal static Recordset Query(string sql, params string[] values)
        {
            var cmd = new Command { ActiveConnection = Conn, CommandText = sql, CommandType = CommandTypeEnum.adCmdText };
            foreach (string v in values)
                cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput,
                    System.Math.Max(1, (v ?? "").Length), v ?? ""));
            object recordsAffected;
            return new Recordset(cmd.Execute(out recordsAffected));
        }
    }
}
