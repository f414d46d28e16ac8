/*
 * Stores ZipCodes rows identified by the pair of Zip and City. State is the only other column.
 * Each public method forwards to a protected counterpart. A change to either half of the pair is
 * written as a key update before the full row is rewritten. ReadFields records both original
 * values so that ModifyModel can find the row under its old key.
 */
using System;
using System.Text;
using System.Collections.Generic;
using ADODB;
using SolveTia.Exceptions;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    public class ZipCodeController : SQLControllerBase
    {
        public static ZipCodeModel Load(string ZipCode, string City)
        {
            return LoadModel(ZipCode, City);
        }

        public static void Add(ZipCodeModel model)
        {
            AddModel(model);
        }

        public static void Modify(ZipCodeModel model)
        {
            ModifyModel(model);
        }

        public static void Delete(string ZipCode, string City)
        {
            DeleteModel(ZipCode, City);
        }

        public static List<ZipCodeModel> List()
        {
            // A new, empty criteria object is passed to BuildListQuery, and Zip, City and State
            // are read from each row.
            return List(new SQLControllerListCriteriaModel());
        }

        protected static ZipCodeModel LoadModel(string ZipCode, string City)
        {
            ZipCodeModel model = new ZipCodeModel();

            Recordset rs = new Recordset();
            // Both Zip and City must match, so the same zip code can appear under several cities.
            rs.Open("SELECT * FROM [ZipCodes] WHERE [Zip] = '" + Conn.SQLStr(ZipCode) + "' AND [City] = '" + Conn.SQLStr(City) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find ZipCode");
            }

            ReadFields(rs, model);

            rs.Close();
            return model;
        }

        protected static void AddModel(ZipCodeModel model)
        {
            model.Validate();

            Recordset rs = new Recordset();
            // This dynamic, optimistic-lock recordset both checks for an existing pair and, when
            // none exists, appends the new row through AddNew.
            rs.Open("SELECT * FROM [ZipCodes] WHERE [Zip] = '" + Conn.SQLStr(model.ZipCode) + "' AND [City] = '" + Conn.SQLStr(model.City) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("ZipCode already exists");
            }
            rs.AddNew();

            WriteFields(rs, model);

            rs.Update();
            
            rs.Close();
        }

        /// <summary>
        /// When Zip or City differs from its original value, both columns are updated together,
        /// using the original pair to find the row. Any error there is reported as an
        /// already-exists exception. The row is then reopened under the new pair, and State and
        /// both key columns are rewritten.
        /// </summary>
        protected static void ModifyModel(ZipCodeModel model)
        {
            model.Validate();

            // Change name if the original name was different:
            if (model.ZipCode != model.OriginalZipCode || model.City != model.OriginalCity)
            {
                try
                {
                    Conn.Execute("UPDATE [ZipCodes] SET [Zip] = '" + Conn.SQLStr(model.ZipCode) + "', [City] = '" + Conn.SQLStr(model.City) + "' WHERE [Zip] = '" + Conn.SQLStr(model.OriginalZipCode) + "' AND [City] = '" + Conn.SQLStr(model.OriginalCity) + "'");
                }
                catch (System.Exception)
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [ZipCodes] WHERE [Zip] = '" + Conn.SQLStr(model.ZipCode) + "' AND [City] = '" + Conn.SQLStr(model.City) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find ZipCode");
            }

            rs.Edit();
            WriteFields(rs, model);
            rs.Update();

            rs.Close();
        }

        protected static void DeleteModel(string ZipCode, string City)
        {
            // Only the row matching both Zip and City is targeted. Nothing checks whether other
            // tables refer to it.
            Conn.Execute("DELETE FROM [ZipCodes] WHERE [Zip] = '" + Conn.SQLStr(ZipCode) + "' AND [City] = '" + Conn.SQLStr(City) + "'");
        }

        protected static List<ZipCodeModel> List(SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sql = new StringBuilder();
            List<String> FieldList = new List<String>();

            FieldList.Add("Zip");
            FieldList.Add("City");
            FieldList.Add("State");

            sql.Append(SQLControllerBase.BuildListQuery("ZipCodes", criteria, FieldList));

            Recordset rs = new Recordset();
            List<ZipCodeModel> list = new List<ZipCodeModel>();
            rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                ZipCodeModel model = new ZipCodeModel();

                model.ZipCode = ReadString(rs, "Zip");
                model.City = ReadString(rs, "City");
                model.State = ReadString(rs, "State");

                list.Add(model);
                rs.MoveNext();
            }
            rs.Close();
            return list;
        }

        private static void ReadFields(Recordset rs, ZipCodeModel model)
        {
            model.ZipCode = ReadString(rs, "Zip");
            // OriginalZipCode and OriginalCity are copied here, so only models loaded this way
            // carry the old key that ModifyModel needs to detect a rename.
            model.OriginalZipCode = model.ZipCode;
            model.City = ReadString(rs, "City");
            model.OriginalCity = model.City;
            model.State = ReadString(rs, "State");
            model.OperationState = BaseModel.OperationStateEnum.None;
        }

        private static void WriteFields(Recordset rs, ZipCodeModel model)
        {
            Write(rs, "Zip", model.ZipCode);
            Write(rs, "City", model.City);
            Write(rs, "State", model.State);
            model.OperationState = BaseModel.OperationStateEnum.None;
        }
    }
}
