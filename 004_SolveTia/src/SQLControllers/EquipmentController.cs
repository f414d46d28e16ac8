/*
 * Reads and writes equipment rows in the Equip table and maps each row to an EquipmentModel; a row
 * is keyed by three columns, CustNo, LocNo and Counter. The public Load, List, Add, Modify and
 * Delete methods wrap the protected model functions and add two conversions. The single Warranty
 * date column is handed to callers as a one-entry Warrantees list, and on write it is taken back
 * from the first list entry. Add also assigns a fresh Counter before the insert. ReadFields and
 * WriteFields hold the column-to-property mapping shared by LoadModel, AddModel and ModifyModel,
 * and ReadFields records the Original key values that ModifyModel needs to rename a row's keys.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using SolveTia.Exceptions;
using SolveTia.Models;
using SolveTia.Controllers;
namespace SolveTia.SQLControllers
{
    /// <summary>
    /// All members are static and use the Conn connection and the ReadString, Write and
    /// BuildListQuery helpers unqualified, so they come from SQLControllerBase.
    /// </summary>
    public class EquipmentController : SQLControllerBase
    {

        /// <summary>
        /// LoadModel throws ESCRecordNotFoundException when no row matches all three keys. When the
        /// row has a Warranty date, one entry named "Warranty" carrying that date is appended to
        /// Warrantees. When Warranty is null, the list is left as the new model had it.
        /// </summary>
        public static EquipmentModel Load(string CustNo, string LocNo, string Counter)
        {
            EquipmentModel model = LoadModel(CustNo, LocNo, Counter);
            if (model.Warranty.HasValue)
            {
                model.Warrantees.Add(new EquipmentWarrantyModel { Name = "Warranty", WarrantyDate = model.Warranty });
            }
            return model;
        }

        /// <summary>
        /// Lists one customer location's equipment ordered by Counter. Each filter sets only
        /// ValueLBound, and BuildListQuery decides how that becomes a condition.
        /// </summary>
        public static List<EquipmentModel> List(string CustNo, string LocNo)
        {
            SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();
            criteria.Filter.Add(new SQLControllerListFilterField { Field = EquipmentModel.SchemaValueEnum.Equipment_CustNo, ValueLBound = CustNo });
            criteria.Filter.Add(new SQLControllerListFilterField { Field = EquipmentModel.SchemaValueEnum.Equipment_LocNo, ValueLBound = LocNo });
            criteria.Sort.Add(new SQLControllerListSortField{ Field = EquipmentModel.SchemaValueEnum.Equipment_Counter});
            List<EquipmentModel> retval = List(criteria);
            // List(criteria) fills models without touching Warrantees, so this loop gives each one
            // the same single "Warranty" entry that Load adds. Callers of the criteria overload
            // directly get models without it.
            foreach (EquipmentModel model in retval)
            {
                if (model.Warranty.HasValue)
                {
                    model.Warrantees.Add(new EquipmentWarrantyModel { Name = "Warranty", WarrantyDate = model.Warranty });
                }
            }
            return retval;
        }

        /// <summary>
        /// This add DOES all the data correction on data inputted by the user.
        /// This function should run front-end UI.
        /// </summary>
        /// <param name="model"></param>
        public static void AddWithDataCorrection(EquipmentModel model)
        {
            // Only Notes is normalised; every other field reaches Add exactly as the user entered
            // it.
            model.Notes = ProperString.Process(model.Notes, ProperString.ContentTypeEnum.GeneralText);
            Add(model);
        }

        public static void Add(EquipmentModel model)
        {
            // Any Counter the caller set is overwritten with the next Equipment counter value, so
            // after Add the model holds the key actually stored. The value is fetched before
            // AddModel validates or checks for a duplicate.
            model.Counter = CounterController.GetNextValue(CounterController.CounterTypeEnum.Equipment);
            // Only the first Warrantees entry's date is stored, in the Warranty column, and its
            // name and any later entries are not saved. For example, entries A then B persist A's
            // date only, and reloading yields one entry named "Warranty". An empty list writes
            // null.
            if (model.Warrantees.Count > 0)
            {
                model.Warranty = model.Warrantees[0].WarrantyDate;
            }
            else
            {
                model.Warranty = null;
            }
            AddModel(model);
        }

        public static void Modify(EquipmentModel model)
        {
            // The warranty is folded into Warranty the same way as in Add. Counter is not
            // reassigned here; the keys stay as the caller left them and ModifyModel decides
            // whether a rename is needed.
            if (model.Warrantees.Count > 0)
            {
                model.Warranty = model.Warrantees[0].WarrantyDate;
            }
            else
            {
                model.Warranty = null;
            }
            ModifyModel(model);
        }

        public static void Delete(string CustNo, string LocNo, string Counter)
        {
            // Attachment rows in EquipAtt are removed first, matched on their [Count] column
            // against Counter alone. DeleteModel then removes the Equip row by all three keys.
            Conn.Execute("DELETE FROM EquipAtt WHERE [Count] = '" + Conn.SQLStr(Counter) + "'");
            DeleteModel(CustNo, LocNo, Counter);
        }

        #region Model Functions
        
        /// <summary>
        /// Uses a forward-only, read-only cursor because the row is read once. If no row matches,
        /// the recordset is closed and ESCRecordNotFoundException is thrown. Otherwise ReadFields
        /// fills the model, including the Original key copies.
        /// </summary>
        protected static EquipmentModel LoadModel(string CustNo, string LocNo, string Counter)
        {
            EquipmentModel model = new EquipmentModel();

            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [Equip] WHERE [CustNo] = '" + Conn.SQLStr(CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(LocNo) + "' AND [Counter] = '" + Conn.SQLStr(Counter) + "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find Equipment");
            }

            ReadFields(rs, model);
            
            rs.Close();
            
            return model;
        }
        
        /// <summary>
        /// Validate runs before any database access. The lookup opens a static cursor with
        /// optimistic locking so that the same recordset that found the key absent can take the new
        /// row through AddNew, WriteFields and Update. A matching row raises
        /// ESCRecordAlreadyExistsException and nothing is written.
        /// </summary>
        protected static void AddModel(EquipmentModel model)
        {
            model.Validate();
            
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [Equip] WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(model.LocNo) + "' AND [Counter] = '" + Conn.SQLStr(model.Counter) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1);
            
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("Equipment already exists");
            }

            rs.AddNew();

            WriteFields(rs, model);
            
            rs.Update();
            rs.Close();
        }
        
        /// <summary>
        /// The key columns are renamed first and the row is then edited under its new keys. In the
        /// other order, the lookup by new keys would miss the row whenever a key had changed.
        /// </summary>
        protected static void ModifyModel(EquipmentModel model)
        {
            
            model.Validate();
            
            // change name
            if (model.CustNo != model.OriginalCustNo || model.LocNo != model.OriginalLocNo || model.Counter != model.OriginalCounter)
            {
                try
                {
                    Conn.Execute("UPDATE [Equip] SET [CustNo] = '" + Conn.SQLStr(model.CustNo) + "', [LocNo] = '" + Conn.SQLStr(model.LocNo) + "', [Counter] = '" + Conn.SQLStr(model.Counter) + "' WHERE [CustNo] = '" + Conn.SQLStr(model.OriginalCustNo) + "' AND [LocNo] = '" + Conn.SQLStr(model.OriginalLocNo) + "' AND [Counter] = '" + Conn.SQLStr(model.OriginalCounter) + "'");
                }
                catch (Exception)
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }
            
            Recordset rs = new Recordset();
            // The row is reopened by the current keys. EOF means no row exists under them, and
            // ESCRecordNotFoundException is thrown, for instance when the Original keys matched
            // nothing so the UPDATE moved no row.
            rs.Open("SELECT * FROM [Equip] WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(model.LocNo) + "' AND [Counter] = '" + Conn.SQLStr(model.Counter) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find Equipment");
            }

            rs.Edit();
            
            // WriteFields rewrites every mapped column, the three keys included, with the model's
            // values.
            WriteFields(rs, model);
            
            rs.Update();
            rs.Close();
        }

        protected static void DeleteModel(string CustNo, string LocNo, string Counter)
        {
            
            // Removes only the Equip row; Delete is the caller that also clears EquipAtt.
            Conn.Execute("DELETE FROM [Equip] WHERE [CustNo] = '" + Conn.SQLStr(CustNo) + "' AND [LocNo] = '" + Conn.SQLStr(LocNo) + "' AND [Counter] = '" + Conn.SQLStr(Counter) + "'");
            
        }

        /// <summary>
        /// BuildListQuery assembles the query from the Equip table, the caller's filter and sort
        /// criteria, and the 26 column names below; each name listed is read back in the loop.
        /// Models are filled inline rather than by ReadFields, so the Original keys and
        /// OperationState are not set here.
        /// </summary>
        public static List<EquipmentModel> List(SQLControllerListCriteriaModel criteria)
        {
            
            StringBuilder sb = new StringBuilder();
            List<string> Fields = new List<string>();
            Fields.Add("CustNo");
            Fields.Add("LocNo");
            Fields.Add("Counter");
            Fields.Add("Mfg");
            Fields.Add("Model");
            Fields.Add("Serial");
            Fields.Add("Install");
            Fields.Add("Warranty");
            Fields.Add("SerAgrNo");
            Fields.Add("EquipLoc");
            Fields.Add("Notes");
            Fields.Add("SortCode");
            Fields.Add("Source");
            Fields.Add("Invoice");
            Fields.Add("Code");
            Fields.Add("EqType");
            Fields.Add("Custom1");
            Fields.Add("Custom2");
            Fields.Add("Custom3");
            Fields.Add("Custom4");
            Fields.Add("Custom5");
            Fields.Add("Custom6");
            Fields.Add("Custom7");
            Fields.Add("Custom8");
            Fields.Add("ID");
            Fields.Add("Master");
            
            sb.Append(BuildListQuery("Equip", criteria, Fields));
            
            Recordset rs = new Recordset();

            List<EquipmentModel> retval = new List<EquipmentModel>();
            
            // The cursor is forward-only and read-only. Each row becomes a new model and MoveNext
            // advances until EOF, so a query with no rows returns an empty list.
            rs.Open(sb.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);
            
            while (!rs.EOF)
            {
                EquipmentModel model = new EquipmentModel();
                
                model.CustNo = ReadString(rs, "CustNo");
                model.LocNo = ReadString(rs, "LocNo");
                model.Counter = ReadString(rs, "Counter");
                model.Mfg = ReadString(rs, "Mfg");
                model.Model = ReadString(rs, "Model");
                model.Serial = ReadString(rs, "Serial");
                model.Install = ReadDateTimeNull(rs, "Install");
                model.Warranty = ReadDateTimeNull(rs, "Warranty");
                model.Agreement = ReadString(rs, "SerAgrNo");
                model.EquipLoc = ReadString(rs, "EquipLoc");
                model.Notes = ReadString(rs, "Notes");
                model.SortCode = ReadString(rs, "SortCode");
                // Source is stored as a code letter: "E" maps to Equipment and "S" to Sales. Any
                // other stored value leaves Source at the new model's default.
                string Source = ReadString(rs, "Source");
                switch (Source)
                {
                    case "E":
                        model.Source = EquipmentModel.SourceEnum.Equipment;
                        break;
                    case "S":
                        model.Source = EquipmentModel.SourceEnum.Sales;
                        break;
                }
                model.Invoice = ReadString(rs, "Invoice");
                model.Code = ReadString(rs, "Code");
                model.EquipmentType = ReadString(rs, "EqType");
                model.Custom1 = ReadString(rs, "Custom1");
                model.Custom2 = ReadString(rs, "Custom2");
                model.Custom3 = ReadString(rs, "Custom3");
                model.Custom4 = ReadString(rs, "Custom4");
                model.Custom5 = ReadString(rs, "Custom5");
                model.Custom6 = ReadString(rs, "Custom6");
                model.Custom7 = ReadString(rs, "Custom7");
                model.Custom8 = ReadString(rs, "Custom8");
                model.ID = ReadString(rs, "ID");
                model.Master = ReadBoolean(rs, "Master");
                
                retval.Add(model);
                
                rs.MoveNext();
            }

            rs.Close();
            
            return retval;
        }

        /// <summary>
        /// Besides copying columns, this records each key in its Original property so ModifyModel
        /// can detect a rename, and sets OperationState to None to mark the model unchanged. Two
        /// columns map to differently named properties: SerAgrNo to Agreement and EqType to
        /// EquipmentType.
        /// </summary>
        private static void ReadFields(Recordset rs, EquipmentModel model)
        {
            model.CustNo = ReadString(rs, "CustNo");
            model.OriginalCustNo = model.CustNo;
            model.LocNo = ReadString(rs, "LocNo");
            model.OriginalLocNo = model.LocNo;
            model.Counter = ReadString(rs, "Counter");
            model.OriginalCounter = model.Counter;
            model.Mfg = ReadString(rs, "Mfg");
            model.Model = ReadString(rs, "Model");
            model.Serial = ReadString(rs, "Serial");
            model.Install = ReadDateTimeNull(rs, "Install");
            model.Warranty = ReadDateTimeNull(rs, "Warranty");
            model.Agreement = ReadString(rs, "SerAgrNo");
            model.EquipLoc = ReadString(rs, "EquipLoc");
            model.Notes = ReadString(rs, "Notes");
            model.SortCode = ReadString(rs, "SortCode");
            string Source = ReadString(rs, "Source");
            switch (Source)
            {
                case "E":
                    model.Source = EquipmentModel.SourceEnum.Equipment;
                    break;
                case "S":
                    model.Source = EquipmentModel.SourceEnum.Sales;
                    break;
            }
            model.Invoice = ReadString(rs, "Invoice");
            model.Code = ReadString(rs, "Code");
            model.EquipmentType = ReadString(rs, "EqType");
            model.Custom1 = ReadString(rs, "Custom1");
            model.Custom2 = ReadString(rs, "Custom2");
            model.Custom3 = ReadString(rs, "Custom3");
            model.Custom4 = ReadString(rs, "Custom4");
            model.Custom5 = ReadString(rs, "Custom5");
            model.Custom6 = ReadString(rs, "Custom6");
            model.Custom7 = ReadString(rs, "Custom7");
            model.Custom8 = ReadString(rs, "Custom8");
            model.ID = ReadString(rs, "ID");
            model.Master = ReadBoolean(rs, "Master");
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
        
        /// <summary>
        /// Writes every mapped column into the current row of rs, so callers must call AddNew or
        /// Edit before it and Update after it. OperationState becomes None here, before the
        /// caller's Update runs, so it is None even if that Update then fails.
        /// </summary>
        private static void WriteFields(Recordset rs, EquipmentModel model)
        {
            Write(rs, "CustNo", model.CustNo);
            Write(rs, "LocNo", model.LocNo);
            Write(rs, "Counter", model.Counter);
            Write(rs, "Mfg", model.Mfg);
            Write(rs, "Model", model.Model);
            Write(rs, "Serial", model.Serial);
            Write(rs, "Install", model.Install);
            Write(rs, "Warranty", model.Warranty);
            Write(rs, "SerAgrNo", model.Agreement);
            Write(rs, "EquipLoc", model.EquipLoc);
            Write(rs, "Notes", model.Notes);
            Write(rs, "SortCode", model.SortCode);
            // This is the inverse of the read mapping. A Source other than Equipment or Sales
            // writes nothing, so the column keeps its existing value on Edit or whatever the new
            // row provides on AddNew.
            switch (model.Source)
            {
                case EquipmentModel.SourceEnum.Equipment:
                    Write(rs, "Source", "E");
                    break;
                case EquipmentModel.SourceEnum.Sales:
                    Write(rs, "Source", "S");
                    break;
            }
            Write(rs, "Invoice", model.Invoice);
            Write(rs, "Code", model.Code);
            Write(rs, "EqType", model.EquipmentType);
            Write(rs, "Custom1", model.Custom1);
            Write(rs, "Custom2", model.Custom2);
            Write(rs, "Custom3", model.Custom3);
            Write(rs, "Custom4", model.Custom4);
            Write(rs, "Custom5", model.Custom5);
            Write(rs, "Custom6", model.Custom6);
            Write(rs, "Custom7", model.Custom7);
            Write(rs, "Custom8", model.Custom8);
            Write(rs, "ID", model.ID);
            Write(rs, "Master", model.Master);
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
        
        #endregion Model Functions
        
    }
}
