/*
 * Loads, adds, renames, deletes and lists credit ratings kept in the CreditRatings table, keyed by
 * Name, and keeps Customer.CreditRate pointing at them. The public methods wrap protected model
 * methods. Modify renames the row before writing the other fields, then moves customers from the
 * old name to the new one. Delete refuses while any customer still uses the rating. ReadFields and
 * WriteFields translate between the Inactive column and the model's Active flag, and ReadFields
 * records OriginalName so that a later Modify can tell whether the name changed.
 */
using SolveTia.Models;
using System.Collections.Generic;
using SolveTia.Exceptions;

namespace SolveTia.SQLControllers
{
    public class CreditRatingController : SQLControllerBase
    {
        public static Models.CreditRatingModel Load(string Name)
        {
            return LoadModel(Name);
        }

        // ReSharper disable once MemberCanBePrivate.Global
        public static void Add(Models.CreditRatingModel model)
        {
            AddModel(model);
        }

        /// <summary>
        /// Customers are relinked only after ModifyModel succeeds; if it throws, CreditRate values
        /// stay on the old name. When the name is unchanged, the update matches and rewrites the
        /// same name.
        /// </summary>
        public static void Modify(Models.CreditRatingModel model)
        {
            ModifyModel(model);
            Conn.Execute("UPDATE Customer SET CreditRate = '" + Conn.SQLStr(model.Name) + "' WHERE CreditRate = '" + Conn.SQLStr(model.OriginalName) +"'");
        }

        // ReSharper disable once MemberCanBePrivate.Global
        public static void Delete(string Name)
        {
            var rs = new ADODB.Recordset();
            // A single matching customer is enough to block deletion, so TOP 1 suffices.
            rs.Open("SELECT TOP 1 CustNo FROM Customer WHERE CreditRate = '" + Conn.SQLStr(Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCForeignKeyException("Could not delete credit rating - it's being used");
            }
            rs.Close();

            DeleteModel(Name);
        }

        /// <summary>
        /// When inactive ratings are excluded, the query filters on Active with a lower bound of
        /// true. Results sort by Active first, then by Name.
        /// </summary>
        public static List<Models.CreditRatingModel> List(bool IncludeInactive)
        {
            var criteria = new SQLControllerListCriteriaModel();
            if (!IncludeInactive) criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.CreditRating_Active, ValueLBound = true });
            criteria.Sort.Add(new SQLControllerListSortField() { Field = BaseModel.SchemaValueEnum.CreditRating_Active });
            criteria.Sort.Add(new SQLControllerListSortField() { Field = BaseModel.SchemaValueEnum.CreditRating_Name });
            return List(criteria);
        }



        /// <summary>
        /// Throws ESCRecordNotFoundException when no row has this name, closing the recordset
        /// first.
        /// </summary>
        protected static Models.CreditRatingModel LoadModel(string Name)
        {
            var ret = new Models.CreditRatingModel();

            var rs = new ADODB.Recordset();
            rs.Open("SELECT * FROM [CreditRatings] WHERE [Name] = '" + Conn.SQLStr(Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find CreditRating");
            }

            ReadFields(rs, ret);

            rs.Close();

            return ret;
        }

        protected static void AddModel(Models.CreditRatingModel model)
        {
            // Validation runs before any database access. A name that is already present raises
            // ESCRecordAlreadyExistsException instead of inserting.
            model.Validate();

            var rs = new ADODB.Recordset();
            rs.Open("SELECT * FROM [CreditRatings] WHERE [Name] = '" + Conn.SQLStr(model.Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic);

            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCRecordAlreadyExistsException("CreditRating already exists");
            }

            rs.AddNew();

            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        protected static void ModifyModel(Models.CreditRatingModel model)
        {
            model.Validate();

            // The rename is a separate statement run before the field write, and any database
            // error from it is reported as the new name already existing. The row is then reopened
            // under the new name.
            if (model.Name != model.OriginalName)
            {
                try
                {
                    Conn.Execute("UPDATE [CreditRatings] SET [Name] = '" + Conn.SQLStr(model.Name) + "' WHERE [Name] = '" +
                                 Conn.SQLStr(model.OriginalName) + "'");
                }
                catch (System.Exception)
                {
                    throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            var rs = new ADODB.Recordset();
            rs.Open("SELECT * FROM [CreditRatings] WHERE [Name] = '" + Conn.SQLStr(model.Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic);
            if (rs.EOF)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not find CreditRating");
            }
            rs.Edit();

            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }


        protected static void DeleteModel(string Name)
        {
            Conn.Execute("DELETE FROM [CreditRatings] WHERE [Name] = '" + Conn.SQLStr(Name) + "'");
        }

        /// <summary>
        /// Only the four listed columns are selected. Each row becomes a model with Active as the
        /// inverse of Inactive, and OriginalName is left unset here, unlike in ReadFields.
        /// </summary>
        protected static List<Models.CreditRatingModel> List(SQLControllerListCriteriaModel criteria)
        {
            var sql = new System.Text.StringBuilder();


            var fields = new List<string>();
            fields.Add("Name");
            fields.Add("Inactive");
            fields.Add("Color");
            fields.Add("RestrictDispatch");

            sql.Append(BuildListQuery("CreditRatings", criteria, fields));

            var rs = new ADODB.Recordset();
            var ret = new List<Models.CreditRatingModel>();

            rs.Open(sql.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

            while (!rs.EOF)
            {
                var model = new Models.CreditRatingModel();
                model.Name = ReadString(rs, "Name");
                model.Active = !ReadBoolean(rs, "Inactive");
                model.Color = ReadInteger(rs, "Color");
                model.RestrictDispatch = ReadBoolean(rs, "RestrictDispatch");

                ret.Add(model);
                rs.MoveNext();
            }
            rs.Close();

            return ret;
        }

        private static void ReadFields(ADODB.Recordset rs, Models.CreditRatingModel model)
        {
            model.Name = ReadString(rs, "Name");
            // Modify compares Name against this value to decide whether to rename.
            model.OriginalName = model.Name;
            model.Active = !ReadBoolean(rs, "Inactive");
            model.Color = ReadInteger(rs, "Color");
            model.RestrictDispatch = ReadBoolean(rs, "RestrictDispatch");
        }

        private static void WriteFields(ADODB.Recordset rs, Models.CreditRatingModel model)
        {
            Write(rs, "Name", model.Name);
            // Stored inverted: an active rating writes Inactive as false.
            Write(rs, "Inactive", !model.Active);
            Write(rs, "Color", model.Color);
            Write(rs, "RestrictDispatch", model.RestrictDispatch);
        }
    }
}
