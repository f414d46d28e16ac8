using System.Collections.Generic;
using System.Linq;
using System.Text;

using ADODB;
using SolveTia.Models;
using SolveTia.Exceptions;
using SolveTia.Utilities;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Data access for per-location labour and helper rates in the CustLaborRate table. A rate
    /// cannot be deleted while any Location row still references it.
    /// </summary>
    public class CustomerLocationLaborRateController : SQLControllerBase
    {
        #region Public Methods

        /// <summary>
        /// Loads a customerlocationlaborrate from the database
        /// </summary>
        /// <param name="ID">string: the id of the customerlocationlaborrate to load</param>
        /// <returns>CustomerLocationLaborRateModel</returns>
        public static CustomerLocationLaborRateModel Load(string ID)
        {
            return LoadModel(ID);
        }
        
        /// <summary>
        /// Adds a customerlocationlaborrate to the database
        /// </summary>
        /// <param name="model">CustomerLocationLaborRateModel: the customerlocationlaborrate to add</param>
        public static void Add(CustomerLocationLaborRateModel model)
        {
            AddModel(model);
        }

        /// <summary>
        /// Changes the information on a customerlocationlaborrate in the database
        /// </summary>
        /// <param name="model">CustomerLocationLaborRateModel: the customerlocationlaborrate to modify</param>
        public static void Modify(CustomerLocationLaborRateModel model)
        {
            ModifyModel(model);
        }

        /// <summary>
        /// Deletes a customerlocationlaborrate from the database
        /// </summary>
        /// <param name="ID">string: the id of the customerlocationlaborrate to delete</param>
        public static void Delete(string ID)
        {
            Recordset rs = new Recordset();
            // Only whether a row exists matters, so TOP 1 on a forward-only, read-only cursor
            // stops at the first Location that uses this rate.
            rs.Open("SELECT TOP 1 CustNo FROM Location WHERE LaborID = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                rs.Close();
                // The recordset is closed before throwing so the cursor is not left open on the
                // shared connection.
                throw new ESCForeignKeyException("Could not delete labor rate - it's being used");
            }
            rs.Close();
            // Deletion only runs after the usage check found no Location pointing at this ID.
            DeleteModel(ID);
        }

        /// <summary>
        /// Gets a list of customerlocationlaborrates from the database based on some criteria
        /// </summary>
        /// <param name="IncludeInactive">bool: flag to include/exclude inactive customerlocationlaborrates</param>
        /// <returns>List(CustomerLocationLaborRateModel)</returns>
        public static List<CustomerLocationLaborRateModel> List(bool IncludeInactive)
        {
            SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();

            // With a lower bound of true on Active only active rates are returned. When inactive
            // rates are wanted, no filter is added at all.
            if (IncludeInactive == false)
            {
                criteria.Filter.Add(
                    new SQLControllerListFilterField
                    {
                        Field = BaseModel.SchemaValueEnum.CustomerLocationLaborRate_Active,
                        ValueLBound = true
                    }
                );
            }

            // Rates are sorted by Active first and then by Name, so names are only ordered within
            // the same Active value.
            criteria.Sort.Add(
                    new SQLControllerListSortField
                    {
                        Field = BaseModel.SchemaValueEnum.CustomerLocationLaborRate_Active
                    }
            );
            criteria.Sort.Add(
                    new SQLControllerListSortField
                    {
                        Field = BaseModel.SchemaValueEnum.CustomerLocationLaborRate_Name
                    }
            );

            // This resolves to the protected overload that takes a criteria model, not back to
            // this method, because the argument type differs.
            return List(criteria);
        }

        #endregion

        #region Protected Methods

        /// <summary>
        /// Loads a customerlocationlaborrate from the database
        /// </summary>
        /// <param name="ID">string: the ID of the customerlocationlaborrate to load</param>
        /// <returns>CustomerLocationLaborRateModel</returns>
        protected static CustomerLocationLaborRateModel LoadModel(string ID)
        {
            CustomerLocationLaborRateModel model = new CustomerLocationLaborRateModel();

            Recordset rs = new Recordset();
            rs.Open(
                    "SELECT * FROM [CustLaborRate] WHERE [ID] = '" + Conn.SQLStr(ID) + "'",
                    Conn,
                    CursorTypeEnum.adOpenForwardOnly,
                    LockTypeEnum.adLockReadOnly,
                    -1
            );

            // An unknown ID raises ESCRecordNotFoundException rather than returning an empty
            // model.
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find CustomerLocationLaborRate");
            }

            ReadFields(rs, model);

            rs.Close();

            return model;
        }

        /// <summary>
        /// Adds a customerlocationlaborrate to the database
        /// </summary>
        /// <param name="model">CustomerLocationLaborRateModel: the customerlocationlaborrate to add</param>
        protected static void AddModel(CustomerLocationLaborRateModel model)
        {
            // validate the model before trying to save anything
            model.Validate();

            // see if we have one already with the same id
            Recordset rs = new Recordset();
            // A keyset cursor with pessimistic locking is used because the same recordset that did
            // the existence check is then used for AddNew.
            rs.Open(
                    "SELECT * FROM [CustLaborRate] WHERE [ID] = '" + Conn.SQLStr(model.ID) + "'",
                    Conn,
                    CursorTypeEnum.adOpenKeyset,
                    LockTypeEnum.adLockPessimistic,
                    -1
            );
            // A duplicate ID is rejected with ESCRecordAlreadyExistsException and nothing is
            // written.
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("CustomerLocationLaborRate already exists");
            }

            // didn't already exist - add it
            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();

            rs.Close();
        }

        /// <summary>
        /// Updates a customerlocationlaborrate in the database
        /// </summary>
        /// <param name="model">CustomerLocationLaborRateModel: the customerlocationlaborrate to update</param>
        protected static void ModifyModel(CustomerLocationLaborRateModel model)
        {
            // validate the model before trying to save anything
            model.Validate();

            // find it and load it
            Recordset rs = new Recordset();
            // This must be an updatable cursor, because Edit and Update run on the row it finds.
            rs.Open(
                    "SELECT * FROM [CustLaborRate] WHERE [ID] = '" + Conn.SQLStr(model.ID) + "'",
                    Conn,
                    CursorTypeEnum.adOpenKeyset,
                    LockTypeEnum.adLockPessimistic,
                    -1
            );
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find CustomerLocationLaborRate");
            }

            // update it
            rs.Edit();
            WriteFields(rs, model);
            rs.Update();

            rs.Close();
        }

        /// <summary>
        /// Deletes a customerlocationlaborrate from the database
        /// </summary>
        /// <param name="ID">string: the id of the customerlocationlaborrate to delete</param>
        protected static void DeleteModel(string ID)
        {
            // kill it
            Conn.Execute("DELETE FROM [CustLaborRate] WHERE [ID] = '" + Conn.SQLStr(ID) + "'");
        }

        /// <summary>
        /// Builds a list of customerlocationlaborrates from the database based on some criteria as though it would 
        /// be used in a data grid
        /// </summary>
        /// <param name="criteria">SQLControllerListCriteriaModel: the criteria to apply</param>
        /// <returns>List(CustomerLocationLaborRateModel)</returns>
        protected static List<CustomerLocationLaborRateModel> List(SQLControllerListCriteriaModel criteria)
        {
            // build the SQL
            StringBuilder sql = new StringBuilder();

            List<string> columns = new List<string>();
            columns.Add("ID");
            columns.Add("Name");
            columns.Add("Labor");
            columns.Add("Helper");
            // This column holds the inverse of the model's Active flag.
            columns.Add("Inactive");

            sql.Append(BuildListQuery("CustLaborRate", criteria, columns));

            List<CustomerLocationLaborRateModel> lst = new List<CustomerLocationLaborRateModel>();
            
            // open it
            Recordset rs = new Recordset();
            rs.Open(
                    sql.ToString(),
                    Conn,
                    CursorTypeEnum.adOpenForwardOnly,
                    LockTypeEnum.adLockReadOnly,
                    -1
            );

            // grab the records from it
            while (!rs.EOF)
            {
                CustomerLocationLaborRateModel model = new CustomerLocationLaborRateModel();

                model.ID = ReadString(rs, "ID");
                model.Name = ReadString(rs, "Name");
                // Rates are stored as doubles and converted to decimal here, and WriteFields
                // converts them back. A value that a double cannot hold exactly may come back
                // slightly different after a round trip.
                model.LaborRate = (decimal)ReadDouble(rs, "Labor");
                model.HelperRate = (decimal)ReadDouble(rs, "Helper");
                // The stored Inactive flag is negated, so a stored true gives Active false.
                model.Active = !ReadBoolean(rs, "Inactive");

                lst.Add(model);

                rs.MoveNext();
            }

            rs.Close();

            return lst;
        }

        /// <summary>
        /// Reads fields from a recordset and populates a model with the data
        /// </summary>
        /// <param name="rs">Recordset: the recordset to read from</param>
        /// <param name="model">CustomerLocationLaborRateModel: the model to populate</param>
        private static void ReadFields(Recordset rs, CustomerLocationLaborRateModel model)
        {
            model.ID = ReadString(rs, "ID");
            model.Name = ReadString(rs, "Name");
            model.LaborRate = (decimal)ReadDouble(rs, "Labor");
            model.HelperRate = (decimal)ReadDouble(rs, "Helper");
            model.Active = !ReadBoolean(rs, "Inactive");
        }

        /// <summary>
        /// Writes fields to a recordset that were populated in a model
        /// </summary>
        /// <param name="rs">Recordset: the recordset to write to</param>
        /// <param name="model">CustomerLocationLaborRateModel: the model to populate</param>
        private static void WriteFields(Recordset rs, CustomerLocationLaborRateModel model)
        {
            Write(rs, "ID", model.ID);
            Write(rs, "Name", model.Name);
            Write(rs, "Labor", (double)model.LaborRate);
            Write(rs, "Helper", (double)model.HelperRate);
            // Active is written negated to match the Inactive column, and ReadFields undoes the
            // negation.
            Write(rs, "Inactive", !model.Active);
        }

        #endregion
    }
}
