/*
 * Fetches the list of payroll tax formula names from a web service and returns each name as both
 * Name and Value of a list item. Failures are not thrown. They leave an empty or partial list and
 * set the static ErrorMessage, which each call clears first. Callers should read ErrorMessage
 * right after List, since later calls overwrite it.
 */
using System;
using System.Collections.Generic;
using SolveTia.Models;

namespace SolveTia.Services
{
    public class PayrollTaxFormulaService
    {
        public static string ErrorMessage { get; set; }

        public static List<PayrollTaxFormulaListModel> List(string ServiceLogin)
        {
            ErrorMessage = "";

            List<PayrollTaxFormulaListModel> list = new List<PayrollTaxFormulaListModel>();

            string ReturnStatus = "";
            string ServiceUrl = ServiceLogin;

            string[] FormulaNames = null;

            try
            {
                TeldaNex.TeldaNex130001 service = new TeldaNex.TeldaNex130001();
                ProxySettings.InitProxySettings(service);
                // The service fills ReturnStatus through the ref argument. If FormulaNames comes
                // back null, the foreach throws, and the exception's message becomes the status.
                FormulaNames = service.FormulaNames(ServiceUrl, ref ReturnStatus);
                foreach (String s in FormulaNames)
                    list.Add(new PayrollTaxFormulaListModel { Name = s, Value = s});
            }
            catch (Exception ex)
            {
                ReturnStatus = ex.Message;
            }

            // The call counts as failed when the status is neither empty nor "Success", or when no
            // array came back. Example: a call that throws with the message "timeout" leaves
            // FormulaNames null, so ErrorMessage ends with "Error: timeout".
            if (!(String.IsNullOrEmpty(ReturnStatus) || ReturnStatus.Equals("Success")) || FormulaNames == null)
            {
                ErrorMessage = "Error retrieving Tax Tables.  Please confirm your internet connection is functioning and try again.  Error: " + ReturnStatus;
            }

            return list;
        }
    }
}
