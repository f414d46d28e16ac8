/*
 * Loads service dispatches and their related records through the shared Conn connection, building
 * a DispatchModel from the Dispatch table and several side tables. Load reads the main row with
 * Fill, then attaches the customer, priority and dispatch type, the technician tasks, the service
 * requests from DispComp, the quote prepayment and signature, labor rates and agreement details.
 * Each helper runs its own query keyed on the dispatch or its customer. FillTask turns one
 * DispTech row, joined with the first complaint and the employee name, into a task with a single
 * history entry, and both LoadTasks and ListTasks use it. GetGeoLocationFromDispatch resolves the
 * address of the dispatch's service location.
 */
using ADODB;
using SolveTia.Exceptions;
using SolveTia.Models;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace SolveTia.SQLControllers
{
    public class DispatchController : SQLControllerBase
    {


        /// <summary>
        /// Only a missing Dispatch row or a failing customer load stops the call. Priority and
        /// dispatch type are looked up only for non-empty codes, and any exception from those
        /// lookups is swallowed, leaving Priority or DispatchType unset. The remaining helpers then
        /// fill the same model in sequence.
        /// </summary>
        public static DispatchModel Load(string DispatchNo)
        {
            DispatchModel model = null;

            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM Dispatch WHERE Dispatch = '" + Conn.SQLStr(DispatchNo) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("The dispatch " + DispatchNo + " does not exist");
            }
            model = Fill(rs);
            rs.Close();

            model.Customer = CustomerController.Load(model.CustNo, model.LocNo);
            try
            {
                if (!string.IsNullOrEmpty(model.PriorityCode))
                    model.Priority = DispatchPriorityController.Load(model.PriorityCode);
            }
            catch
            { }

            try
            {
                if (!string.IsNullOrEmpty(model.DispatchTypeCode))
                    model.DispatchType = DispatchTypeController.Load(model.DispatchTypeCode);
            }
            catch
            { }

            model.Tasks = LoadTasks(model.DispatchNo);
            LoadServiceRequests(model);
            LoadQuoteRecords(model);
            FillLaborRates(model);
            FillAgreementFields(model);

            return model;
        }

        #region Load Helpers

        /// <summary>
        /// Maps the current Dispatch row by direct casts, so each column must hold exactly the CLR
        /// type it is cast to. Only RecDate and Complete are checked for NULL and become null; a
        /// NULL in any other column makes its cast throw.
        /// </summary>
        private static DispatchModel Fill(Recordset rs)
        {
            DispatchModel model = new DispatchModel();
            model.DispatchNo = (string)rs.Fields["Dispatch"].Value;
            model.Notes = (string)rs.Fields["Notes"].Value;
            model.CustNo = (string)rs.Fields["CustNo"].Value;
            model.LocNo = (string)rs.Fields["LocNo"].Value;
            model.BillLocation = (string)rs.Fields["BillLoc"].Value;
            model.CalledInBy = (string)rs.Fields["CalledInBy"].Value;
            model.PurchaseOrder = (string)rs.Fields["PONum"].Value;
            if (DBNull.Value.Equals(rs.Fields["RecDate"].Value))
                model.ReceivedDate = null;
            else
                model.ReceivedDate = (DateTime)rs.Fields["RecDate"].Value;
            model.ReceivedTime = (string)rs.Fields["RecTime"].Value;
            model.ReceivedBy = (string)rs.Fields["RecBy"].Value;
            model.Invoice = (string)rs.Fields["Invoice"].Value;
            // Unboxing needs the exact boxed type, so Invoiced must come back as Int32, while
            // AHSDispatch and ServAgrOrderParts must come back as Int16. Any nonzero value means
            // true.
            model.Invoiced = ((int)rs.Fields["Invoiced"].Value == 0) ? false : true;
            // TechTime is a double truncated toward zero, so 2.75 becomes 2.
            model.TotalEstimatedTime = (int)((double)rs.Fields["TechTime"].Value);
            if (DBNull.Value.Equals(rs.Fields["Complete"].Value))
                model.Complete = null;
            else
                model.Complete = (DateTime)rs.Fields["Complete"].Value;
            model.Agreeement = (string)rs.Fields["ServAgrNum"].Value;
            model.Sort = (string)rs.Fields["Sort"].Value;
            model.Job = (string)rs.Fields["JobNumber"].Value;
            // Only an exact, case-sensitive "Y" sets MultiTech; "y" or "N" both give false.
            model.MultiTech = (((string)rs.Fields["MultiTech"].Value).Equals("Y")) ? true : false;
            model.AHSDispatch = ((Int16)rs.Fields["AHSDispatch"].Value == 0) ? false : true;
            model.PriorityCode = (string)rs.Fields["Priority"].Value;
            model.Zone = (string)rs.Fields["Zone"].Value;
            // The dispatch type code is read from the Terms column.
            model.DispatchTypeCode = (string)rs.Fields["Terms"].Value;
            model.TaskNo = (string)rs.Fields["TaskNo"].Value;
            model.QuoteSource = (string)rs.Fields["QuoteSource"].Value;
            model.ServiceAgreementOrderParts = ((Int16)rs.Fields["ServAgrOrderParts"].Value == 0) ? false : true;
            return model;
        }

        /// <summary>
        /// Runs only when QuoteSource is set. That invoice number keys two lookups on one
        /// recordset, closed between them. Paid from Receivab becomes Prepayment, and a non-empty
        /// AuthorizeID from Sales loads the authorizing signature. Missing rows leave both
        /// properties untouched.
        /// </summary>
        private static void LoadQuoteRecords(DispatchModel model)
        {
            if (!string.IsNullOrEmpty(model.QuoteSource))
            {
                Recordset rs = new Recordset();
                rs.Open("SELECT Paid FROM Receivab WHERE Invoice = '" + Conn.SQLStr(model.QuoteSource) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                if (!rs.EOF)
                    model.Prepayment = (decimal)((double)rs.Fields["Paid"].Value);
                rs.Close();

                rs.Open("SELECT AuthorizeID FROM Sales WHERE Invoice = '" + Conn.SQLStr(model.QuoteSource) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                if (!rs.EOF)
                {
                    string AuthorizeID = (string)rs.Fields["AuthorizeID"].Value;
                    if (!string.IsNullOrEmpty(AuthorizeID))
                    {
                        model.AuthorizeSignature = SignatureController.Load(AuthorizeID);
                    }
                }
                rs.Close();
            }
        }

        /// <summary>
        /// Appends one request per DispComp row in Count order. Time is stored as text and parsed
        /// as a whole number, and unparsable text yields 0: "90" gives 90, while "1.5" or an empty
        /// string give 0.
        /// </summary>
        private static void LoadServiceRequests(DispatchModel model)
        {
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM DispComp WHERE [Dispatch] = '" + Conn.SQLStr(model.DispatchNo) + "' ORDER BY [Count]", Conn,
                CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {

                DispatchServiceRequestModel serviceRequest = new DispatchServiceRequestModel();
                serviceRequest.Code = (string)rs.Fields["Complaint"].Value;
                serviceRequest.Description = (string)rs.Fields["Desc"].Value;
                string time = (string)rs.Fields["Time"].Value;
                int timeInt = 0;
                int.TryParse(time, out timeInt);
                serviceRequest.EstimatedTime = timeInt;
                model.ServiceRequests.Add(serviceRequest);

                rs.MoveNext();
            }
            rs.Close();
        }

        /// <summary>
        /// Builds AgreementPeriod as "start - end" for the agreement matched on customer, location
        /// and agreement number. The start is RenewDate when present, otherwise OrigContr. Each
        /// missing end falls back to "??", so an agreement with no dates reads "?? - ??".
        /// ToShortDateString makes the text follow the current culture.
        /// </summary>
        private static void FillAgreementFields(DispatchModel model)
        {
            if (!string.IsNullOrEmpty(model.Agreeement))
            {
                Recordset rs = new Recordset();
                rs.Open("SELECT AgrmtType, RenewDate, OrigContr, ExpireDate FROM ServAgr WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' and [LocNo] = '" + Conn.SQLStr(model.LocNo) + "' and [AgrmtNo] = '" + Conn.SQLStr(model.Agreeement) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                if (!rs.EOF)
                {
                    String CoveredDate = "";
                    String ExpireDate = "";

                    model.AgreementType = (string)rs.Fields["AgrmtType"].Value;

                    if (DBNull.Value.Equals(rs.Fields["RenewDate"].Value))
                    {
                        if (DBNull.Value.Equals(rs.Fields["OrigContr"].Value))
                            CoveredDate = "??";
                        else
                            CoveredDate = ((DateTime)rs.Fields["OrigContr"].Value).ToShortDateString();
                    }
                    else
                    {
                        CoveredDate = ((DateTime)rs.Fields["RenewDate"].Value).ToShortDateString();
                    }
                    if (DBNull.Value.Equals(rs.Fields["ExpireDate"].Value))
                        ExpireDate = "??";
                    else
                        ExpireDate = ((DateTime)rs.Fields["ExpireDate"].Value).ToShortDateString();

                    model.AgreementPeriod = CoveredDate + " - " + ExpireDate;
                }
                rs.Close();
            }
        }

        /// <summary>
        /// Reads the labor and helper rates from CustLaborRate using the rate ID on
        /// model.ServiceLocation, converting the stored doubles to decimal. With an empty ID or no
        /// matching row, LaborRate and HelperRate keep their existing values.
        /// </summary>
        private static void FillLaborRates(DispatchModel model)
        {
            if (!string.IsNullOrEmpty(model.ServiceLocation.LaborRateID))
            {
                Recordset rs = new Recordset();
                rs.Open("SELECT * FROM CustLaborRate WHERE [ID] = '" + Conn.SQLStr(model.ServiceLocation.LaborRateID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                if (!rs.EOF)
                {
                    model.LaborRate = (decimal)((double)rs.Fields["Labor"].Value);
                    model.HelperRate = (decimal)((double)rs.Fields["Helper"].Value);
                }
                rs.Close();
            }

        }

        /// <summary>
        /// Loads every DispTech row for the dispatch in Counter order. The LEFT JOIN brings in only
        /// the complaint with Count '0', so Complaint and Desc may be NULL, which FillTask handles.
        /// The INNER JOIN on Employee leaves out any row whose ServiceMan has no Employee record.
        /// </summary>
        private static List<DispatchTaskModel> LoadTasks(string Dispatch)
        {
            List<DispatchTaskModel> tasks = new List<Models.DispatchTaskModel>();
            Recordset rs = new Recordset();
            rs.Open("SELECT DispTech.*, DispComp.Complaint, DispComp.[Desc], Employee.EmpName FROM DispTech LEFT JOIN DispComp ON DispTech.Dispatch = DispComp.Dispatch AND DispComp.[Count] = '0' INNER JOIN Employee ON DispTech.ServiceMan = Employee.EmpNo WHERE DispTech.Dispatch = '" + Conn.SQLStr(Dispatch) + "' ORDER BY DispTech.[Counter]", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                DispatchTaskModel task = FillTask(rs);
                // Parts are queried per dispatch, not per task, so they are attached only to the
                // first task read; later tasks keep their default Items.
                if (tasks.Count == 0)
                    task.Items = GetTaskParts(task.Dispatch);
                tasks.Add(task);
                rs.MoveNext();
            }
            rs.Close();

            return tasks;
        }

        /// <summary>
        /// Same row shape as LoadTasks, but selected by technician and scheduled date and ordered
        /// by scheduled time; parts are not loaded. The date is compared as
        /// ForDate.ToShortDateString() text, so the match depends on the current culture's short
        /// date format and ignores the time of day in ForDate.
        /// </summary>
        public static List<DispatchTaskModel> ListTasks(string TechID, DateTime ForDate)
        {
            List<DispatchTaskModel> tasks = new List<Models.DispatchTaskModel>();
            Recordset rs = new Recordset();
            rs.Open("SELECT DispTech.*, DispComp.Complaint, DispComp.[Desc], Employee.EmpName FROM DispTech LEFT JOIN DispComp ON DispTech.Dispatch = DispComp.Dispatch AND DispComp.[Count] = '0' INNER JOIN Employee ON DispTech.ServiceMan = Employee.EmpNo WHERE DispTech.ServiceMan = '" + Conn.SQLStr(TechID) + "' AND DispTech.TPromDate = '" + ForDate.ToShortDateString() + "' ORDER BY DispTech.TPromDate, DispTech.TPromTime, DispTech.[Counter]", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                DispatchTaskModel task = FillTask(rs);
                tasks.Add(task);
                rs.MoveNext();
            }
            rs.Close();

            return tasks;
        }

        /// <summary>
        /// Returns the dispatch's parts in Counter order. Amount is computed rather than read:
        /// quantity 3 at price 12.50 gives 37.50.
        /// </summary>
        private static List<DispatchTaskItemModel> GetTaskParts(string Dispatch)
        {
            List<DispatchTaskItemModel> items = new List<DispatchTaskItemModel>();
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM DispParts WHERE Dispatch = '" + Conn.SQLStr(Dispatch) + "' ORDER BY [Counter]", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                DispatchTaskItemModel item = new DispatchTaskItemModel();
                item.Item = ReadString(rs, "Prod");
                item.Description = ReadString(rs, "Desc");
                item.Quantity = (decimal)ReadDouble(rs, "Quan");
                item.Price = (decimal)ReadDouble(rs, "Price");
                item.Amount = item.Quantity * item.Price;

                items.Add(item);
                rs.MoveNext();
            }
            rs.Close();
            return items;
        }

        #endregion

        /// <summary>
        /// Joins the dispatch to its Location row on customer and location number. If either the
        /// dispatch or its location is missing, no row comes back and ESCRecordNotFoundException is
        /// thrown.
        /// </summary>
        public static GeoLocationModel GetGeoLocationFromDispatch(string DispatchNo)
        {
            GeoLocationModel location = new GeoLocationModel();
            Recordset rs = new Recordset();
            rs.Open("SELECT Location.Latitude, Location.Longitude, Location.Add1, Location.Add2, Location.City, Location.State, Location.Zip FROM Dispatch INNER JOIN Location ON Dispatch.CustNo = Location.CustNo AND Dispatch.LocNo = Location.LocNo WHERE Dispatch = '" + Conn.SQLStr(DispatchNo) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("The dispatch " + DispatchNo + " does not exist");
            }
            location.Latitude = ReadInteger(rs, "Latitude");
            location.Longitude = ReadInteger(rs, "Longitude");
            location.Address.Address1 = ReadString(rs, "Add1");
            location.Address.Address2 = ReadString(rs, "Add2");
            location.Address.City = ReadString(rs, "City");
            location.Address.State = ReadString(rs, "State");
            location.Address.Zip = ReadString(rs, "Zip");

            rs.Close();

            return location;
        }

        /// <summary>
        /// Builds one task and exactly one history entry from the current joined row. Dates and
        /// times are stored in separate columns, so each date is formatted as yyyy-MM-dd and joined
        /// with the stored time text before DateTime.Parse. Scheduled is set only when TPromDate is
        /// not NULL, and a time string that Parse cannot read makes the call throw.
        /// </summary>
        private static DispatchTaskModel FillTask(Recordset rs)
        {
            DispatchTaskModel task = new DispatchTaskModel();
            task.Dispatch = ReadString(rs, "Dispatch");
            // Here Complete is a "Y" text flag, unlike the date-typed Complete column that Fill
            // reads from the Dispatch row.
            task.Complete = (((string)rs.Fields["Complete"].Value).Equals("Y")) ? true : false;
            task.EntryID = (string)rs.Fields["Counter"].Value;
            task.EstimatedToComplete = (decimal)((double)rs.Fields["TechTime"].Value);
            if (!DBNull.Value.Equals(rs.Fields["TPromDate"].Value))
            {
                String d = rs.GetDateField(rs.Fields["TPromDate"]).ToString("yyyy-MM-dd");
                String t = (string)rs.Fields["TPromTime"].Value;
                task.Scheduled = DateTime.Parse(d + " " + t);
            }
            task.SentToMobile = ((int)rs.Fields["Mobile"].Value == 0) ? false : true;
            task.Status = (string)rs.Fields["Status"].Value;
            // Complaint and Desc are NULL when the dispatch has no complaint with Count '0'; Task
            // and TaskName then keep their defaults.
            if (!DBNull.Value.Equals(rs.Fields["Complaint"].Value))
                task.Task = (string)rs.Fields["Complaint"].Value;
            if (!DBNull.Value.Equals(rs.Fields["Desc"].Value))
                task.TaskName = (string)rs.Fields["Desc"].Value;
            task.Tech = (string)rs.Fields["ServiceMan"].Value;
            task.TechName = (string)rs.Fields["EmpName"].Value;

            DispatchTechHistoryModel history = new DispatchTechHistoryModel();
            if (!DBNull.Value.Equals(rs.Fields["DispDate"].Value))
            {
                String ddate = rs.GetDateField(rs.Fields["DispDate"]).ToString("yyyy-MM-dd");
                String dtime = (string)rs.Fields["DispTime"].Value;
                history.DispatchDate = DateTime.Parse(ddate + " " + dtime);
            }

            // DateOn pairs the DispDate day with TimeOn, so it is set only when DispDate exists
            // and TimeOn is non-empty. DateOff instead uses its own DateOff column with TimeOff.
            if (!DBNull.Value.Equals(rs.Fields["DispDate"].Value))
            {
                String ddate = rs.GetDateField(rs.Fields["DispDate"]).ToString("yyyy-MM-dd");
                String don = (string)rs.Fields["TimeOn"].Value;
                if (!string.IsNullOrEmpty(don))
                    history.DateOn = DateTime.Parse(ddate + " " + don);
            }
            if (!DBNull.Value.Equals(rs.Fields["DateOff"].Value))
            {
                String doffdate = rs.GetDateField(rs.Fields["DateOff"]).ToString("yyyy-MM-dd");
                String doffon = (string)rs.Fields["TimeOff"].Value;
                if (!string.IsNullOrEmpty(doffon))
                    history.DateOff = DateTime.Parse(doffdate + " " + doffon);
            }
            history.Dispatcher = (string)rs.Fields["Dispatcher"].Value;
            history.HoursPaid = (decimal)((double)rs.Fields["HoursPayed"].Value);
            history.Tech = (string)rs.Fields["ServiceMan"].Value;
            history.TechName = (string)rs.Fields["EmpName"].Value;
            history.TimeEntryCreated = ((Int16)rs.Fields["TimeEntryCreated"].Value == 0) ? false : true;
            task.History.Add(history);

            return task;
        }
    }

}
