/*
 * Stores and reads position fixes in the MobHist table, where each row is keyed by the three
 * columns Tech, CapDate and CapTime. The public Add and Modify first write the history row through
 * AddModel or ModifyModel. They then copy the same fix into the Tech's current-position record
 * through MobilePositionController, adding that record when Modify reports it missing. Single rows
 * are read by LoadModel and ReadFields, which keep the key as Original* values. ModifyModel
 * compares against those values to decide whether the key must be moved before the other columns
 * are written.
 */
using SolveTia.Exceptions;
using SolveTia.Models;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Static-only controller: every member is static, so callers use the class name and share the
    /// inherited Conn connection.
    /// </summary>
    public class MobileHistoryController : SQLControllerBase
    {
        /// <summary>
        /// The history write comes first, so the current position is touched only if AddModel did
        /// not throw, for example on a duplicate key.
        /// </summary>
        public static void Add(MobileHistoryModel model)
        {
            AddModel(model);
            UpdateCurrentPosition(model);
        }


        /// <summary>
        /// Same order as Add: the position update runs only after ModifyModel has returned without
        /// throwing.
        /// </summary>
        public static void Modify(MobileHistoryModel model)
        {
            ModifyModel(model);
            UpdateCurrentPosition(model);
        }


        /// <summary>
        /// Upserts the current-position record from a history model, copying the Tech, the combined
        /// capture moment, Course, Speed, Latitude and Longitude; Status, Location and IdleTime are
        /// not carried over.
        /// </summary>
        private static void UpdateCurrentPosition(MobileHistoryModel model)
        {
            // CapDate is nullable, so .Value throws InvalidOperationException when it is null; a
            // model must carry a date to reach the position update.
            var capturedDateTime = CombineDateTime(model.CapDate.Value, model.CapTime);
            var currentPositionModel = new MobilePositionModel
            {
                Tech = model.Tech,
                CapturedDate = capturedDateTime,
                Course = model.Course,
                Speed = model.Speed,
                Latitude = model.Latitude,
                Longitude = model.Longitude
            };

            // Tries an update first and falls back to an insert only when the record is reported
            // missing; any other exception from Modify propagates unchanged.
            try
            {
                MobilePositionController.Modify(currentPositionModel);
            }
            catch (ESCRecordNotFoundException)
            {
                MobilePositionController.Add(currentPositionModel);
            }
        }


        /// <summary>
        /// Lists history rows for one Tech; the date filter is added only when CaptureDate has a
        /// value, and how ValueLBound is applied is decided by BuildListQuery.
        /// </summary>
        public static List<MobileHistoryModel> List(string Tech, DateTime? CaptureDate)
        {
            var criteria = new SQLControllerListCriteriaModel();
            criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.MobileHistory_Tech, ValueLBound = Tech });
            if (CaptureDate.HasValue)
            {
                criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.MobileHistory_CapDate, ValueLBound = CaptureDate.Value });
            }

            // Sort fields are added date first and time second, so CapTime only orders rows that
            // share the same CapDate.
            criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.MobileHistory_CapDate });
            criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.MobileHistory_CapTime });

            return List(criteria);
        }



        /// <summary>
        /// Loads one row by its full three-part key and throws ESCRecordNotFoundException when no
        /// row matches; the recordset is opened read-only and forward-only because it is only read
        /// once.
        /// </summary>
        protected static MobileHistoryModel LoadModel(string Tech, DateTime CapDate, string CapTime)
        {
            MobileHistoryModel model = new MobileHistoryModel();

            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [MobHist] WHERE [Tech] = '" + Conn.SQLStr(Tech) + "' AND [CapDate] = '" + CapDate + "' AND [CapTime] = '" + Conn.SQLStr(CapTime) + "'", SQLControllerBase.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

            // The recordset is closed before throwing so a missing row does not leave it open.
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find MobileHistory");
            }

            // ReadFields also copies the key into the Original* properties, which ModifyModel
            // later compares against.
            ReadFields(rs, model);

            rs.Close();

            return model;
        }

        /// <summary>
        /// Inserts a new row after checking that no row with the same Tech, CapDate and CapTime
        /// exists; the same updatable recordset is used for the check and the insert.
        /// </summary>
        protected static void AddModel(MobileHistoryModel model)
        {
            model.Validate();

            Recordset rs = new Recordset();
            // Static cursor with optimistic locking so the recordset can take AddNew and Update
            // after the existence check.
            rs.Open("SELECT * FROM [MobHist] WHERE [Tech] = '" + Conn.SQLStr(model.Tech) + "' AND [CapDate] = '" + model.CapDate + "' AND [CapTime] = '" + Conn.SQLStr(model.CapTime) + "'", SQLControllerBase.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            // A matching row means the key is taken: the recordset is closed and
            // ESCRecordAlreadyExistsException is raised before anything is written.
            if (rs.EOF == false)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("MobileHistory already exists");
            }

            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();

            rs.Close();
        }

        /// <summary>
        /// Updates a row, first moving its key when any of the three key parts differ from the
        /// Original* values captured at load time.
        /// </summary>
        protected static void ModifyModel(MobileHistoryModel model)
        {
            model.Validate();

            if (model.Tech != model.OriginalTech || model.CapDate != model.OriginalCapDate || model.CapTime != model.OriginalCapTime)
            {
                try
                {
                    // The key is renamed in a separate statement before the row is reopened,
                    // because the SELECT below looks the row up by the new key values.
                    Conn.Execute("UPDATE [MobHist] SET [Tech] = '" + Conn.SQLStr(model.Tech) + "', [CapDate] = '" + model.CapDate + "', [CapTime] = '" + Conn.SQLStr(model.CapTime) + "' WHERE [Tech] = '" + Conn.SQLStr(model.OriginalTech) + "' AND [CapDate] = '" + model.OriginalCapDate + "' AND [CapTime] = '" + Conn.SQLStr(model.OriginalCapTime) + "'");
                }
                catch (Exception)
                {
                    // Any failure of the rename, whatever its cause, is reported as
                    // ESCRecordAlreadyExistsException and the original exception is dropped.
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            // Reopens the row by its current key; after a rename this finds the moved row, and
            // otherwise the unchanged one.
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [MobHist] WHERE [Tech] = '" + Conn.SQLStr(model.Tech) + "' AND [CapDate] = '" + model.CapDate + "' AND [CapTime] = '" + Conn.SQLStr(model.CapTime) + "'", SQLControllerBase.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            // No row under the current key means the original row was already gone, so
            // ESCRecordNotFoundException is thrown and nothing is written.
            if (rs.EOF == true)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find MobileHistory");
            }
            rs.Edit();
            WriteFields(rs, model);
            rs.Update();

            rs.Close();
        }

        /// <summary>
        /// Deletes by the full key without checking how many rows were removed, so deleting a key
        /// that is not present does not throw here.
        /// </summary>
        protected static void DeleteModel(string Tech, DateTime CapDate, string CapTime)
        {
            SQLControllerBase.Conn.Execute("DELETE FROM [MobHist] WHERE [Tech] = '" + Conn.SQLStr(Tech) + "' AND [CapDate] = '" + CapDate + "' AND [CapTime] = '" + Conn.SQLStr(CapTime) + "'");
        }


        /// <summary>
        /// Builds the query from the criteria and a fixed list of ten columns, then maps each row
        /// into a new model.
        /// </summary>
        protected static List<MobileHistoryModel> List(SQLControllerListCriteriaModel criteria)
        {
            StringBuilder query = new StringBuilder();

            List<string> fields = new List<string>() { "Tech","CapDate","CapTime","Latitude","Longitude","Status","Course","Speed","Location","IdleTime" };

            query.Append(BuildListQuery("MobHist", criteria, fields));

            Recordset rs = new Recordset();
            List<MobileHistoryModel> list = new List<MobileHistoryModel>();

            rs.Open(query.ToString(), SQLControllerBase.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);
            while (!rs.EOF)
            {
                MobileHistoryModel model = new MobileHistoryModel();

                model.Tech = ReadString(rs, "Tech");
                // Unlike ReadFields, this leaves the Original* key properties and OperationState
                // untouched, so listed models carry no record of their loaded key.
                model.CapDate = ReadDateTimeNull(rs, "CapDate");
                model.CapTime = ReadString(rs, "CapTime");
                model.Latitude = ReadInteger(rs, "Latitude");
                model.Longitude = ReadInteger(rs, "Longitude");
                model.Status = ReadString(rs, "Status");
                // Course and Speed are stored as doubles and cast to decimal; a stored NaN, an
                // infinity or a value beyond the decimal range would throw OverflowException.
                model.Course = (decimal) ReadDouble(rs, "Course");
                model.Speed = (decimal) ReadDouble(rs, "Speed");
                model.Location = ReadString(rs, "Location");
                model.IdleTime = ReadInteger(rs, "IdleTime");

                list.Add(model);

                rs.MoveNext();
            }
            rs.Close();

            return list;
        }


        /// <summary>
        /// Copies every column into the model and records Tech, CapDate and CapTime as the
        /// Original* key values, marking the model as unchanged.
        /// </summary>
        private static void ReadFields(Recordset rs, MobileHistoryModel model)
        {
            model.Tech = ReadString(rs, "Tech");
            model.OriginalTech = model.Tech;
            model.CapDate = ReadDateTimeNull(rs, "CapDate");
            model.OriginalCapDate = model.CapDate;
            model.CapTime = ReadString(rs, "CapTime");
            model.OriginalCapTime = model.CapTime;
            model.Latitude = ReadInteger(rs, "Latitude");
            model.Longitude = ReadInteger(rs, "Longitude");
            model.Status = ReadString(rs, "Status");
            model.Course = (decimal) ReadDouble(rs, "Course");
            model.Speed = (decimal) ReadDouble(rs, "Speed");
            model.Location = ReadString(rs, "Location");
            model.IdleTime = ReadInteger(rs, "IdleTime");

            // Resetting OperationState marks the model as matching the stored row.
            model.OperationState = BaseModel.OperationStateEnum.None;
        }


        /// <summary>
        /// Writes all ten columns into the current recordset row; the caller must have called
        /// AddNew or Edit before this and Update after it.
        /// </summary>
        private static void WriteFields(Recordset rs, MobileHistoryModel model)
        {
            Write(rs, "Tech", model.Tech);
            Write(rs, "CapDate", model.CapDate);
            Write(rs, "CapTime", model.CapTime);
            Write(rs, "Latitude", model.Latitude);
            Write(rs, "Longitude", model.Longitude);
            Write(rs, "Status", model.Status);
            // The decimal values are narrowed to double for storage, the inverse of the casts used
            // when reading.
            Write(rs, "Course", (double) model.Course);
            Write(rs, "Speed", (double) model.Speed);
            Write(rs, "Location", model.Location);
            Write(rs, "IdleTime", model.IdleTime);

            model.OperationState = BaseModel.OperationStateEnum.None;
        }
    }
} // namespace SolveTia.SQLControllers
