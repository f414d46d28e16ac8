/*
 * Stores and maintains collection action codes in the CollActn table, keyed by its Code column,
 * mapping Code and Desc onto the model's Name and Description. The public Load, Add, Modify and
 * Delete methods pass to protected helpers that work through the shared Conn connection and ADODB
 * recordsets, while ReadFields and WriteFields copy the columns and reset the model's
 * OperationState. A rename touches two tables: ModifyModel rewrites the CollActn key and saves the
 * other fields, then Modify repoints the Collectn rows whose Action held the old code. Load
 * records OriginalName, which is what lets a later Modify detect that rename.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using SolveTia.Models;
using SolveTia.Exceptions;

namespace SolveTia.SQLControllers
{
    public class ARCollectionActionCodeController : SQLControllerBase
    {
        public static ARCollectionActionCodeModel Load(string Name)
        {
            return LoadModel(Name);
        }

        public static void Add(ARCollectionActionCodeModel model)
        {
            AddModel(model);
        }

        public static void Modify(ARCollectionActionCodeModel model)
        {
            ModifyModel(model);

            // This runs only after ModifyModel has renamed and saved the CollActn row, so if that
            // step throws, Collectn keeps the old code. Example: renaming "CALL" to "PHONE"
            // changes every Collectn row with Action 'CALL' to 'PHONE'.
            if (!model.Name.Equals(model.OriginalName))
            {
                Conn.Execute("UPDATE [Collectn] SET [Action] = '" + Conn.SQLStr(model.Name) + "' WHERE [Action] = '" + Conn.SQLStr(model.OriginalName) + "'");
            }
        }

        public static void Delete(string Name)
        {
            DeleteModel(Name);
        }

        protected static ARCollectionActionCodeModel LoadModel(string Name)
        {
            ARCollectionActionCodeModel model = new ARCollectionActionCodeModel();
            Recordset rs = new Recordset();

            // A forward-only, read-only cursor is enough because the row is read once and never
            // written back.
            rs.Open("SELECT * FROM [CollActn] WHERE [Code] = '" + Conn.SQLStr(Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);

            // EOF straight after opening means no row has this code, so the recordset is closed
            // before throwing.
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find ARCollectionActionCode");
            }

            ReadFields(rs, model);
            rs.Close();

            return model;
        }

        protected static void AddModel(ARCollectionActionCodeModel model)
        {
            model.Validate();

            Recordset rs = new Recordset();

            // The cursor is opened updatable (static, optimistic) so the same recordset that
            // checked for a duplicate code can take the new row through AddNew.
            rs.Open("SELECT * FROM [CollActn] WHERE [Code] = '" + Conn.SQLStr(model.Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1);

            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("ARCollectionActionCode already exists");
            }

            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        protected static void ModifyModel(ARCollectionActionCodeModel model)
        {
            model.Validate();

            //  this code will update the record to the new code if it has changed.
            if (model.Name != model.OriginalName)
            {
                // The key is renamed with a direct UPDATE before the row is reloaded below. Any
                // failure of this statement is reported as an already-existing name.
                try
                {
                    Conn.Execute("UPDATE [CollActn] SET [Code] = '" + Conn.SQLStr(model.Name) + "' WHERE [Code] = '" + Conn.SQLStr(model.OriginalName) + "'");
                }
                catch (Exception ex)
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            //  at the end, we save the record to make sure we commit everything
            Recordset rs = new Recordset();

            // After a rename this looks up the key the UPDATE above just wrote; without one, Name
            // equals OriginalName.
            rs.Open("SELECT * FROM [CollActn] WHERE [Code] = '" + Conn.SQLStr(model.Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1);

            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find ARCollectionActionCode");
            }

            // Edit, WriteFields and Update in that order write Code and Desc back onto the located
            // row.
            rs.Edit();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        protected static void DeleteModel(string Name)
        {
            // No existence check is made here, so a code with no row is not reported as not found.
            Conn.Execute("DELETE FROM [CollActn] WHERE [Code] = '" + Conn.SQLStr(Name) + "'");
        }

        /// <summary>
        /// Only Code and Desc are selected and read; unlike ReadFields, this loop leaves
        /// OriginalName and OperationState as the constructor sets them.
        /// </summary>
        protected static List<ARCollectionActionCodeModel> List(SQLControllerListCriteriaModel criteria)
        {
            StringBuilder query = new StringBuilder();

            List<string> fieldList = new List<string>();
            
            fieldList.Add("Code");
            fieldList.Add("Desc");

            query.Append(BuildListQuery("CollActn", criteria, fieldList));

            Recordset rs = new Recordset();

            List<ARCollectionActionCodeModel> list = new List<ARCollectionActionCodeModel>();

            rs.Open(query.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);

            while (!rs.EOF)
            {
                ARCollectionActionCodeModel model = new ARCollectionActionCodeModel();

                model.Name = ReadString(rs, "Code");
                model.Description = ReadString(rs, "Desc");

                list.Add(model);
                rs.MoveNext();
            }

            rs.Close();

            return list;
        }

        private static void ReadFields(Recordset rs, ARCollectionActionCodeModel model)
        {
            model.Name = ReadString(rs, "Code");
            // Recording the loaded code as OriginalName is what Modify compares against to detect
            // a rename.
            model.OriginalName = model.Name;
            model.Description = ReadString(rs, "Desc");

            model.OperationState = Models.BaseModel.OperationStateEnum.None;
        }

        private static void WriteFields(Recordset rs, ARCollectionActionCodeModel model)
        {
            Write(rs, "Code", model.Name);
            Write(rs, "Desc", model.Description);

            // OperationState is reset to None once the fields are copied, marking the model as
            // matching what was written.
            model.OperationState = Models.BaseModel.OperationStateEnum.None;
        }
    }
}
