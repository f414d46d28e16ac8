/*
 * Maps agreement recurrence rows between the database and AgreementRecurrenceItemModel objects,
 * through static calls on the shared connection SQLControllerBase.Conn. Reads query the view
 * ViewTableAgrRecur, while inserts, updates and deletes go to the table AgrRecur, and single rows
 * are keyed by TransID plus TaskID. The public Load, Add, Modify and Delete wrap protected
 * LoadModel, AddModel, ModifyModel and DeleteModel. ReadFields and WriteFields hold the single-row
 * column mapping, and List(criteria) repeats the read mapping inline for many rows. Day, month and
 * occurrence enums are stored as text, so the switch blocks that read them must stay in step with
 * the ones that write them.
 */
using System;
using System.Web;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Text;
using Newtonsoft.Json;
using System.Collections.Generic;
using SolveTia.Forms;
using SolveTia.Types;
using SolveTia.CustomControls;
using SolveTia.Models;
namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Keeps no fields of its own. Each method opens and closes its own Recordset on the shared
    /// Conn, so the public calls can be made in any order.
    /// </summary>
    public class AgreementRecurrenceItemController : SQLControllerBase
    
    {
        
        /// <summary>
        /// Loads one item through LoadModel, then seeds BaseDate from the stored NextDate. A
        /// missing row surfaces as the ESCRecordNotFoundException thrown by LoadModel.
        /// </summary>
        public static AgreementRecurrenceItemModel Load(string TransID, string TaskID)

        {
            AgreementRecurrenceItemModel Result = LoadModel(TransID, TaskID);
            // BaseDate is not among the columns WriteFields saves, so this copy is the only place
            // it gets a value on load. It starts equal to NextDate, and the caller can then change
            // NextDate and still see where it started.
            Result.BaseDate = Result.NextDate;
            return Result;
        }
        
        /// <summary>
        /// Replaces the whole set of items for one TransID. Every existing row for that TransID is
        /// deleted first, and then each model in the list is inserted in list order. An empty list
        /// therefore just clears the set. Unlike AddModel, this path calls neither Validate nor the
        /// already-exists check.
        /// </summary>
        public static void Add(string TransID, List<AgreementRecurrenceItemModel> list)

        {
            // The delete runs before the recordset is opened. The SELECT below should then match
            // no rows, and it serves only as an updatable cursor on AgrRecur for AddNew.
            SolveTia.SQLControllers.SQLControllerBase.Conn.Execute("DELETE FROM [AgrRecur] WHERE [TransID] = '" + SolveTia.SQLControllers.SQLControllerBase.Conn.SQLStr(TransID) + "'");
            Recordset rs = new Recordset();

            // A static cursor with optimistic locking is needed for AddNew and Update. The
            // forward-only read-only cursors used for reading would not allow inserts.
            rs.Open("SELECT * FROM [AgrRecur] WHERE [TransID] = '" + SolveTia.SQLControllers.SQLControllerBase.Conn.SQLStr(TransID) + "'", SolveTia.SQLControllers.SQLControllerBase.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1);
            foreach (AgreementRecurrenceItemModel model in list)
            {
                // Each model is stamped with the TransID argument, so any TransID already on a
                // list entry is overwritten. The caller's model objects are changed in place.
                model.TransID = TransID;
                rs.AddNew();
                WriteFields(rs, model);
                rs.Update();
            }
            rs.Close();
        }
        
        /// <summary>
        /// Inserts a single item through AddModel, which validates it and refuses a TransID/TaskID
        /// pair that is already stored.
        /// </summary>
        public static void Add(AgreementRecurrenceItemModel model)
        {
            AddModel(model);
        }
        
        /// <summary>
        /// Updates a single item through ModifyModel, which finds the row by the model's own
        /// TransID and TaskID.
        /// </summary>
        public static void Modify(AgreementRecurrenceItemModel model)
        {
            ModifyModel(model);
        }
        
        /// <summary>
        /// Removes one item by its key through DeleteModel. No error is raised when nothing
        /// matches.
        /// </summary>
        public static void Delete(string TransID, string TaskID)
        {
            DeleteModel(TransID, TaskID);
        }
        
        /// <summary>
        /// Lists the items of one TransID, sorted by LineID, and seeds BaseDate on each one as Load
        /// does. How the ValueLBound filter becomes SQL is decided by BuildListQuery in the base
        /// class.
        /// </summary>
        public static List<AgreementRecurrenceItemModel> List(string TransID)
        {
            SQLControllerListCriteriaModel listCriteria = new SQLControllerListCriteriaModel();
            // Only ValueLBound is set on the TransID filter field, and no upper bound is given.
            listCriteria.Filter.Add(new SQLControllerListFilterField                    {Field = BaseModel.SchemaValueEnum.AgreementRecurrenceItem_TransID, ValueLBound = TransID});
            listCriteria.Sort.Add(new SQLControllerListSortField                    {Field = BaseModel.SchemaValueEnum.AgreementRecurrenceItem_LineID});
            List<AgreementRecurrenceItemModel> Result = List(listCriteria);
            // Same BaseDate seeding as in Load, applied to every listed item, because
            // List(criteria) leaves BaseDate unset.
            foreach (AgreementRecurrenceItemModel model in Result)
            {
                model.BaseDate = model.NextDate;
            }
            return Result;
        }
        
        
        /// <summary>
        /// Reads one row from the view by TransID and TaskID and fills a new model through
        /// ReadFields, which also resets OperationState to None.
        /// </summary>
        protected static AgreementRecurrenceItemModel LoadModel(string TransID, string TaskID)
        {
            AgreementRecurrenceItemModel Result = new AgreementRecurrenceItemModel();
            Recordset rs = new Recordset();
            // A forward-only, read-only cursor is enough here because the row is only read once.
            // Reading from the view is what supplies TaskDescription, which is never written to
            // AgrRecur.
            rs.Open("SELECT * FROM [ViewTableAgrRecur] WHERE [TransID] = '" + SolveTia.SQLControllers.SQLControllerBase.Conn.SQLStr(TransID) + "' AND [TaskID] = '" + SolveTia.SQLControllers.SQLControllerBase.Conn.SQLStr(TaskID) + "'", SolveTia.SQLControllers.SQLControllerBase.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);
            // The recordset is closed before the exception is thrown, so a not-found case does not
            // leave the cursor open.
            if (rs.EOF)
            {
                rs.Close();
                throw new Exceptions.ESCRecordNotFoundException("Could not find AgreementRecurrenceItem");
            }
            // Only the current row is read. If several rows match the key, the first one the view
            // returns wins.
            ReadFields(rs, Result);
            rs.Close();
            return Result;
        }
        
        /// <summary>
        /// Inserts one row into AgrRecur. Validate runs before any query. The row is written only
        /// if no row with the same TransID and TaskID exists yet.
        /// </summary>
        protected static void AddModel(AgreementRecurrenceItemModel model)
        {
            model.Validate();
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [AgrRecur] WHERE [TransID] = '" + SolveTia.SQLControllers.SQLControllerBase.Conn.SQLStr(model.TransID) + "' AND [TaskID] = '" + SolveTia.SQLControllers.SQLControllerBase.Conn.SQLStr(model.TaskID) + "'", SolveTia.SQLControllers.SQLControllerBase.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1);
            // A non-empty result means the key is taken. The cursor is closed and
            // ESCRecordAlreadyExistsException is thrown, and nothing is written.
            if (!rs.EOF)
            {
                rs.Close();
                throw new Exceptions.ESCRecordAlreadyExistsException("AgreementRecurrenceItem already exists");
            }
            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }
        
        /// <summary>
        /// Rewrites the existing AgrRecur row that matches the model's TransID and TaskID. Because
        /// those same values are written back, Modify cannot move an item to a new key, although
        /// LineID and the other columns can change.
        /// </summary>
        protected static void ModifyModel(AgreementRecurrenceItemModel model)
        {
            model.Validate();
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [AgrRecur] WHERE [TransID] = '" + SolveTia.SQLControllers.SQLControllerBase.Conn.SQLStr(model.TransID) + "' AND [TaskID] = '" + SolveTia.SQLControllers.SQLControllerBase.Conn.SQLStr(model.TaskID) + "'", SolveTia.SQLControllers.SQLControllerBase.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1);
            // A missing row closes the cursor and throws ESCRecordNotFoundException. Nothing is
            // inserted in that case.
            if (rs.EOF)
            {
                rs.Close();
                throw new Exceptions.ESCRecordNotFoundException("Could not find AgreementRecurrenceItem");
            }
            // Edit puts the current row into edit mode, so that the writes in WriteFields change
            // it in place when Update is called.
            rs.Edit();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }
        
        /// <summary>
        /// Deletes straight through Conn.Execute with no lookup first, so deleting a key that is
        /// not stored finishes without error.
        /// </summary>
        protected static void DeleteModel(string TransID, string TaskID)
        {
            SolveTia.SQLControllers.SQLControllerBase.Conn.Execute("DELETE FROM [AgrRecur] WHERE [TransID] = '" + SolveTia.SQLControllers.SQLControllerBase.Conn.SQLStr(TransID) + "' AND [TaskID] = '" + SolveTia.SQLControllers.SQLControllerBase.Conn.SQLStr(TaskID) + "'");
        }
        
        /// <summary>
        /// Runs a criteria-driven query against the view and builds one model per row. The mapping
        /// is the same as in ReadFields, written out inline, except that OperationState is not
        /// reset here.
        /// </summary>
        public static List<AgreementRecurrenceItemModel> List(SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sql = new StringBuilder();
            // These 35 names are handed to BuildListQuery along with the view name. The loop below
            // reads exactly these names, so a new field has to be added both here and in the loop.
            List<string> Columns = new List<string>();
            Columns.Add("TransID");
            Columns.Add("LineID");
            Columns.Add("Task");
            Columns.Add("RecurDesc");
            Columns.Add("RecurType");
            Columns.Add("NextDate");
            Columns.Add("SubType");
            Columns.Add("Interval");
            Columns.Add("DayOfMonth");
            Columns.Add("DayOfWeek");
            Columns.Add("MonthOfYear");
            Columns.Add("DayInMonth");
            Columns.Add("RecurMon");
            Columns.Add("RecurTue");
            Columns.Add("RecurWed");
            Columns.Add("RecurThu");
            Columns.Add("RecurFri");
            Columns.Add("RecurSat");
            Columns.Add("RecurSun");
            Columns.Add("TaskID");
            Columns.Add("TimeOfDay");
            Columns.Add("RecurBeginDate");
            Columns.Add("RecurJan");
            Columns.Add("RecurFeb");
            Columns.Add("RecurMar");
            Columns.Add("RecurApr");
            Columns.Add("RecurMay");
            Columns.Add("RecurJun");
            Columns.Add("RecurJul");
            Columns.Add("RecurAug");
            Columns.Add("RecurSep");
            Columns.Add("RecurOct");
            Columns.Add("RecurNov");
            Columns.Add("RecurDec");
            Columns.Add("TaskDescription");
            sql.Append(BuildListQuery("ViewTableAgrRecur", criteria, Columns));
            Recordset rs = new Recordset();
            List<AgreementRecurrenceItemModel> Result = new List<AgreementRecurrenceItemModel>();
            // A forward-only, read-only cursor suits the single pass that follows. The while loop
            // advances with MoveNext until EOF, so an empty result returns an empty list rather
            // than null.
            rs.Open(sql.ToString(), SolveTia.SQLControllers.SQLControllerBase.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                AgreementRecurrenceItemModel model = new AgreementRecurrenceItemModel();
                model.TransID = ReadString(rs, "TransID");
                model.LineID = ReadInteger(rs, "LineID");
                model.Task = ReadString(rs, "Task");
                model.RecurDescription = ReadString(rs, "RecurDesc");
                // The stored integer is cast straight to eRecurType. A number with no matching
                // member still casts without error in C#; for example, 99 becomes (eRecurType)99.
                model.RecurType = (RecurrenceModel.eRecurType) ReadInteger(rs, "RecurType");
                model.NextDate = ReadDateTimeNull(rs, "NextDate");
                model.SubType = ReadInteger(rs, "SubType");
                model.Interval = ReadInteger(rs, "Interval");
                model.DayOfMonth = ReadInteger(rs, "DayOfMonth");
                // The match is exact and case-sensitive, with no default. For example, "weekend
                // day" maps to WeekEndDay, but "Monday " or "monday" matches nothing and leaves
                // DayOfWeek at the model's initial value. Unlike the two switches that follow, an
                // empty string has no case here.
                switch (ReadString(rs, "DayOfWeek"))                {
                    case "Sunday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Sunday; break;
                    case "Monday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Monday; break;
                    case "Tuesday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Tuesday; break;
                    case "Wednesday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Wednesday; break;
                    case "Thursday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Thursday; break;
                    case "Friday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Friday; break;
                    case "Saturday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Saturday; break;
                    case "day":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Day; break;
                    case "weekday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.WeekDay; break;
                    case "weekend day":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.WeekEndDay; break;
                }
                // An empty string maps to eMonth.None. Any other text that is not an English month
                // name leaves MonthOfYear unchanged.
                switch (ReadString(rs, "MonthOfYear"))                {
                    case "":    model.MonthOfYear = RecurrenceModel.eMonth.None; break;
                    case "January":    model.MonthOfYear = RecurrenceModel.eMonth.January; break;
                    case "February":    model.MonthOfYear = RecurrenceModel.eMonth.February; break;
                    case "March":    model.MonthOfYear = RecurrenceModel.eMonth.March; break;
                    case "April":    model.MonthOfYear = RecurrenceModel.eMonth.April; break;
                    case "May":    model.MonthOfYear = RecurrenceModel.eMonth.May; break;
                    case "June":    model.MonthOfYear = RecurrenceModel.eMonth.June; break;
                    case "July":    model.MonthOfYear = RecurrenceModel.eMonth.July; break;
                    case "August":    model.MonthOfYear = RecurrenceModel.eMonth.August; break;
                    case "September":    model.MonthOfYear = RecurrenceModel.eMonth.September; break;
                    case "October":    model.MonthOfYear = RecurrenceModel.eMonth.October; break;
                    case "November":    model.MonthOfYear = RecurrenceModel.eMonth.November; break;
                    case "December":    model.MonthOfYear = RecurrenceModel.eMonth.December; break;
                }
                // The empty string maps to eOccuranceOf.None, and the five ordinal words map to
                // their members. Any other text leaves DayInMonth unchanged.
                switch (ReadString(rs, "DayInMonth"))                {
                    case "":    model.DayInMonth = RecurrenceModel.eOccuranceOf.None; break;
                    case "First":    model.DayInMonth = RecurrenceModel.eOccuranceOf.First; break;
                    case "Second":    model.DayInMonth = RecurrenceModel.eOccuranceOf.Second; break;
                    case "Third":    model.DayInMonth = RecurrenceModel.eOccuranceOf.Third; break;
                    case "Fourth":    model.DayInMonth = RecurrenceModel.eOccuranceOf.Fourth; break;
                    case "Last":    model.DayInMonth = RecurrenceModel.eOccuranceOf.Last; break;
                }
                model.RecurMon = ReadBoolean(rs, "RecurMon");
                model.RecurTue = ReadBoolean(rs, "RecurTue");
                model.RecurWed = ReadBoolean(rs, "RecurWed");
                model.RecurThu = ReadBoolean(rs, "RecurThu");
                model.RecurFri = ReadBoolean(rs, "RecurFri");
                model.RecurSat = ReadBoolean(rs, "RecurSat");
                model.RecurSun = ReadBoolean(rs, "RecurSun");
                model.TaskID = ReadString(rs, "TaskID");
                model.TimeOfDay = ReadString(rs, "TimeOfDay");
                model.RecurBeginDate = ReadDateTimeNull(rs, "RecurBeginDate");
                model.RecurJan = ReadBoolean(rs, "RecurJan");
                model.RecurFeb = ReadBoolean(rs, "RecurFeb");
                model.RecurMar = ReadBoolean(rs, "RecurMar");
                model.RecurApr = ReadBoolean(rs, "RecurApr");
                model.RecurMay = ReadBoolean(rs, "RecurMay");
                model.RecurJun = ReadBoolean(rs, "RecurJun");
                model.RecurJul = ReadBoolean(rs, "RecurJul");
                model.RecurAug = ReadBoolean(rs, "RecurAug");
                model.RecurSep = ReadBoolean(rs, "RecurSep");
                model.RecurOct = ReadBoolean(rs, "RecurOct");
                model.RecurNov = ReadBoolean(rs, "RecurNov");
                model.RecurDec = ReadBoolean(rs, "RecurDec");
                model.TaskDescription = ReadString(rs, "TaskDescription");
                // OperationState is left as the new model's default, whereas ReadFields sets it to
                // None explicitly.
                Result.Add(model);
                rs.MoveNext();
            }
            rs.Close();
            return Result;
        }
        
        /// <summary>
        /// Copies the current recordset row into the model. Both LoadModel and any future
        /// single-row reader depend on this mapping. It has to mirror WriteFields, including the
        /// exact text used for the three enum switches.
        /// </summary>
        private static void ReadFields(Recordset rs, AgreementRecurrenceItemModel model)
        {
            model.TransID = ReadString(rs, "TransID");
            model.LineID = ReadInteger(rs, "LineID");
            model.Task = ReadString(rs, "Task");
            model.RecurDescription = ReadString(rs, "RecurDesc");
            // Same unchecked integer-to-enum cast as in List; WriteFields stores the value back
            // with an (int) cast.
            model.RecurType = (RecurrenceModel.eRecurType) ReadInteger(rs, "RecurType");
            model.NextDate = ReadDateTimeNull(rs, "NextDate");
            model.SubType = ReadInteger(rs, "SubType");
            model.Interval = ReadInteger(rs, "Interval");
            model.DayOfMonth = ReadInteger(rs, "DayOfMonth");
            // Reads the text that WriteFields writes, which is English day names plus "day",
            // "weekday" and "weekend day". Text outside that set leaves DayOfWeek as it was.
            switch (ReadString(rs, "DayOfWeek"))            {
                case "Sunday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Sunday; break;
                case "Monday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Monday; break;
                case "Tuesday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Tuesday; break;
                case "Wednesday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Wednesday; break;
                case "Thursday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Thursday; break;
                case "Friday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Friday; break;
                case "Saturday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Saturday; break;
                case "day":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.Day; break;
                case "weekday":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.WeekDay; break;
                case "weekend day":    model.DayOfWeek = RecurrenceModel.eDayOfWeek.WeekEndDay; break;
            }
            switch (ReadString(rs, "MonthOfYear"))            {
                case "":    model.MonthOfYear = RecurrenceModel.eMonth.None; break;
                case "January":    model.MonthOfYear = RecurrenceModel.eMonth.January; break;
                case "February":    model.MonthOfYear = RecurrenceModel.eMonth.February; break;
                case "March":    model.MonthOfYear = RecurrenceModel.eMonth.March; break;
                case "April":    model.MonthOfYear = RecurrenceModel.eMonth.April; break;
                case "May":    model.MonthOfYear = RecurrenceModel.eMonth.May; break;
                case "June":    model.MonthOfYear = RecurrenceModel.eMonth.June; break;
                case "July":    model.MonthOfYear = RecurrenceModel.eMonth.July; break;
                case "August":    model.MonthOfYear = RecurrenceModel.eMonth.August; break;
                case "September":    model.MonthOfYear = RecurrenceModel.eMonth.September; break;
                case "October":    model.MonthOfYear = RecurrenceModel.eMonth.October; break;
                case "November":    model.MonthOfYear = RecurrenceModel.eMonth.November; break;
                case "December":    model.MonthOfYear = RecurrenceModel.eMonth.December; break;
            }
            switch (ReadString(rs, "DayInMonth"))            {
                case "":    model.DayInMonth = RecurrenceModel.eOccuranceOf.None; break;
                case "First":    model.DayInMonth = RecurrenceModel.eOccuranceOf.First; break;
                case "Second":    model.DayInMonth = RecurrenceModel.eOccuranceOf.Second; break;
                case "Third":    model.DayInMonth = RecurrenceModel.eOccuranceOf.Third; break;
                case "Fourth":    model.DayInMonth = RecurrenceModel.eOccuranceOf.Fourth; break;
                case "Last":    model.DayInMonth = RecurrenceModel.eOccuranceOf.Last; break;
            }
            model.RecurMon = ReadBoolean(rs, "RecurMon");
            model.RecurTue = ReadBoolean(rs, "RecurTue");
            model.RecurWed = ReadBoolean(rs, "RecurWed");
            model.RecurThu = ReadBoolean(rs, "RecurThu");
            model.RecurFri = ReadBoolean(rs, "RecurFri");
            model.RecurSat = ReadBoolean(rs, "RecurSat");
            model.RecurSun = ReadBoolean(rs, "RecurSun");
            model.TaskID = ReadString(rs, "TaskID");
            model.TimeOfDay = ReadString(rs, "TimeOfDay");
            model.RecurBeginDate = ReadDateTimeNull(rs, "RecurBeginDate");
            model.RecurJan = ReadBoolean(rs, "RecurJan");
            model.RecurFeb = ReadBoolean(rs, "RecurFeb");
            model.RecurMar = ReadBoolean(rs, "RecurMar");
            model.RecurApr = ReadBoolean(rs, "RecurApr");
            model.RecurMay = ReadBoolean(rs, "RecurMay");
            model.RecurJun = ReadBoolean(rs, "RecurJun");
            model.RecurJul = ReadBoolean(rs, "RecurJul");
            model.RecurAug = ReadBoolean(rs, "RecurAug");
            model.RecurSep = ReadBoolean(rs, "RecurSep");
            model.RecurOct = ReadBoolean(rs, "RecurOct");
            model.RecurNov = ReadBoolean(rs, "RecurNov");
            model.RecurDec = ReadBoolean(rs, "RecurDec");
            model.TaskDescription = ReadString(rs, "TaskDescription");
            // The model is marked as matching the database right after its fields are loaded.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
        
        /// <summary>
        /// Copies model values into the current recordset row. The caller must have called AddNew
        /// or Edit first and must call Update afterwards. The three enums are turned into the same
        /// text that ReadFields expects.
        /// </summary>
        private static void WriteFields(Recordset rs, AgreementRecurrenceItemModel model)
        {
            Write(rs, "TransID", model.TransID);
            Write(rs, "LineID", model.LineID);
            Write(rs, "Task", model.Task);
            Write(rs, "RecurDesc", model.RecurDescription);
            // The enum is stored as its integer value, so reordering or renumbering eRecurType
            // members would change the meaning of rows already stored.
            Write(rs, "RecurType", (int) model.RecurType);
            Write(rs, "NextDate", model.NextDate);
            Write(rs, "SubType", model.SubType);
            Write(rs, "Interval", model.Interval);
            Write(rs, "DayOfMonth", model.DayOfMonth);
            // There is no default case. An eDayOfWeek value not listed here writes nothing to
            // DayOfWeek, so an edited row keeps its old text and a new row leaves the column
            // unset.
            switch (model.DayOfWeek)            {
                case RecurrenceModel.eDayOfWeek.Sunday:    Write(rs, "DayOfWeek", "Sunday"); break;
                case RecurrenceModel.eDayOfWeek.Monday:    Write(rs, "DayOfWeek", "Monday"); break;
                case RecurrenceModel.eDayOfWeek.Tuesday:    Write(rs, "DayOfWeek", "Tuesday"); break;
                case RecurrenceModel.eDayOfWeek.Wednesday:    Write(rs, "DayOfWeek", "Wednesday"); break;
                case RecurrenceModel.eDayOfWeek.Thursday:    Write(rs, "DayOfWeek", "Thursday"); break;
                case RecurrenceModel.eDayOfWeek.Friday:    Write(rs, "DayOfWeek", "Friday"); break;
                case RecurrenceModel.eDayOfWeek.Saturday:    Write(rs, "DayOfWeek", "Saturday"); break;
                case RecurrenceModel.eDayOfWeek.Day:    Write(rs, "DayOfWeek", "day"); break;
                case RecurrenceModel.eDayOfWeek.WeekDay:    Write(rs, "DayOfWeek", "weekday"); break;
                case RecurrenceModel.eDayOfWeek.WeekEndDay:    Write(rs, "DayOfWeek", "weekend day"); break;
            }
            // eMonth.None is stored as an empty string, which ReadFields maps back to None. As
            // above, an unlisted value writes nothing.
            switch (model.MonthOfYear)            {
                case RecurrenceModel.eMonth.None:    Write(rs, "MonthOfYear", ""); break;
                case RecurrenceModel.eMonth.January:    Write(rs, "MonthOfYear", "January"); break;
                case RecurrenceModel.eMonth.February:    Write(rs, "MonthOfYear", "February"); break;
                case RecurrenceModel.eMonth.March:    Write(rs, "MonthOfYear", "March"); break;
                case RecurrenceModel.eMonth.April:    Write(rs, "MonthOfYear", "April"); break;
                case RecurrenceModel.eMonth.May:    Write(rs, "MonthOfYear", "May"); break;
                case RecurrenceModel.eMonth.June:    Write(rs, "MonthOfYear", "June"); break;
                case RecurrenceModel.eMonth.July:    Write(rs, "MonthOfYear", "July"); break;
                case RecurrenceModel.eMonth.August:    Write(rs, "MonthOfYear", "August"); break;
                case RecurrenceModel.eMonth.September:    Write(rs, "MonthOfYear", "September"); break;
                case RecurrenceModel.eMonth.October:    Write(rs, "MonthOfYear", "October"); break;
                case RecurrenceModel.eMonth.November:    Write(rs, "MonthOfYear", "November"); break;
                case RecurrenceModel.eMonth.December:    Write(rs, "MonthOfYear", "December"); break;
            }
            // eOccuranceOf.None is stored as an empty string, which is the same round trip as
            // MonthOfYear.
            switch (model.DayInMonth)            {
                case RecurrenceModel.eOccuranceOf.None:    Write(rs, "DayInMonth", ""); break;
                case RecurrenceModel.eOccuranceOf.First:    Write(rs, "DayInMonth", "First"); break;
                case RecurrenceModel.eOccuranceOf.Second:    Write(rs, "DayInMonth", "Second"); break;
                case RecurrenceModel.eOccuranceOf.Third:    Write(rs, "DayInMonth", "Third"); break;
                case RecurrenceModel.eOccuranceOf.Fourth:    Write(rs, "DayInMonth", "Fourth"); break;
                case RecurrenceModel.eOccuranceOf.Last:    Write(rs, "DayInMonth", "Last"); break;
            }
            Write(rs, "RecurMon", model.RecurMon);
            Write(rs, "RecurTue", model.RecurTue);
            Write(rs, "RecurWed", model.RecurWed);
            Write(rs, "RecurThu", model.RecurThu);
            Write(rs, "RecurFri", model.RecurFri);
            Write(rs, "RecurSat", model.RecurSat);
            Write(rs, "RecurSun", model.RecurSun);
            Write(rs, "TaskID", model.TaskID);
            Write(rs, "TimeOfDay", model.TimeOfDay);
            Write(rs, "RecurBeginDate", model.RecurBeginDate);
            Write(rs, "RecurJan", model.RecurJan);
            Write(rs, "RecurFeb", model.RecurFeb);
            Write(rs, "RecurMar", model.RecurMar);
            Write(rs, "RecurApr", model.RecurApr);
            Write(rs, "RecurMay", model.RecurMay);
            Write(rs, "RecurJun", model.RecurJun);
            Write(rs, "RecurJul", model.RecurJul);
            Write(rs, "RecurAug", model.RecurAug);
            Write(rs, "RecurSep", model.RecurSep);
            Write(rs, "RecurOct", model.RecurOct);
            Write(rs, "RecurNov", model.RecurNov);
            Write(rs, "RecurDec", model.RecurDec);
            // OperationState is reset here, before the caller runs rs.Update. If Update then
            // fails, the model already reads as None. TaskDescription and BaseDate are not written
            // at all; TaskDescription comes back only through the view.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
    }
}
