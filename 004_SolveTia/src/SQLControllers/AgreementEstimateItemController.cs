/*
 * Reads and writes rows of the [AgrEstimate] table. Each row is an agreement estimate item keyed
 * by customer number, location number, agreement number and Counter. The public methods pass
 * through to protected ones that build SQL text and open ADODB recordsets on the shared Conn
 * inherited from SQLControllerBase. ReadFields and WriteFields map columns to model properties.
 * The bulk Add replaces every row of one agreement and renumbers Counter, while single-row Add,
 * Modify and Delete address one row by its four key values. ReadFields stores Original copies of
 * the key, which let Modify move a row to a new key before it rewrites the fields.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

using ADODB;
using SolveTia.Helpers;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Holds no state of its own; every member is static and works through the inherited Conn.
    /// </summary>
    public class AgreementEstimateItemController : SQLControllerBase
    {
        /// <summary>
        /// Returns the single row that matches all four key values. LoadModel throws
        /// ESCRecordNotFoundException when no row matches.
        /// </summary>
        public static Models.AgreementEstimateItemModel Load(String CustNo, String LocNo, String Agreement, int Counter)
        {
            Models.AgreementEstimateItemModel result = LoadModel(CustNo, LocNo, Agreement, Counter);

            return result;
        }

        /// <summary>
        /// Replaces the whole set of estimate items for one customer, location and agreement. It
        /// deletes the existing rows first and then appends each list entry in list order, so an
        /// empty list leaves the agreement with no rows.
        /// </summary>
        public static void Add(String CustNo, String LocNo, String Agreement, List<Models.AgreementEstimateItemModel> list)
        {
            Conn.Execute("DELETE FROM [AgrEstimate] WHERE CustNo = '" + Conn.SQLStr(CustNo) +
                         "' and LocNo = '" + Conn.SQLStr(LocNo) + "' and AgrmtNo = '" + Conn.SQLStr(Agreement) + "'");

            // The SELECT uses the same filter as the DELETE above, so it opens on an empty set. It
            // serves only as a dynamic, optimistic cursor that AddNew can append to.
            ADODB.Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [AgrEstimate] WHERE CustNo = '" + Conn.SQLStr(CustNo) +
                    "' and LocNo = '" + Conn.SQLStr(LocNo) + "' and AgrmtNo = '" + Conn.SQLStr(Agreement) + "'", Conn
                    , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic);

            int Counter = 0;
            foreach (Models.AgreementEstimateItemModel model in list)
            {
                // Counter is renumbered from zero before WriteFields stores it, and the new value
                // stays on the caller's model. For example, three items holding Counter 5, 9 and 2
                // are stored, and left, as 0, 1 and 2.
                model.Counter = Counter;
                Counter++;

                rs.AddNew();
                WriteFields(rs, model);
                rs.Update();
            }

            rs.Close();
        }

        /// <summary>
        /// Inserts one item under the Counter the model already holds, unlike the bulk overload. It
        /// throws if that key is already taken.
        /// </summary>
        public static void Add(Models.AgreementEstimateItemModel model)
        {
            AddModel(model);
        }

        public static void Modify(Models.AgreementEstimateItemModel model)
        {
            ModifyModel(model);
        }

        /// <summary>
        /// The DELETE runs without checking that the row exists, so a key that matches nothing
        /// simply removes no rows.
        /// </summary>
        public static void Delete(String CustNo, String LocNo, String Agreement, int Counter)
        {
            DeleteModel(CustNo, LocNo, Agreement, Counter);
        }

        /// <summary>
        /// Filters on equal customer, location and agreement and sorts by ascending Counter, so
        /// items come back in the order the bulk Add numbered them.
        /// </summary>
        public static List<Models.AgreementEstimateItemModel> List(String CustNo, String LocNo
                                                                 , String Agreement)
        {
            Models.SQLControllerListCriteriaModel criteria = new Models.SQLControllerListCriteriaModel();

            criteria.Sort.Add(new Models.SQLControllerListSortField()
            {
                Field = Models.BaseModel.SchemaValueEnum.AgreementEstimateItem_Counter
            , Descending = false
            });
            criteria.Filter.Add(new Models.SQLControllerListFilterField()
            {
                Field = Models.BaseModel.SchemaValueEnum.AgreementEstimateItem_CustNo
            , ValueLBound = CustNo, CompareMethod = Models.SQLControllerListFilterField.CompareMethodEnum.Normal
            });
            criteria.Filter.Add(new Models.SQLControllerListFilterField()
            {
                Field = Models.BaseModel.SchemaValueEnum.AgreementEstimateItem_LocNo
            , ValueLBound = LocNo, CompareMethod = Models.SQLControllerListFilterField.CompareMethodEnum.Normal
            });
            criteria.Filter.Add(new Models.SQLControllerListFilterField()
            {
                Field = Models.BaseModel.SchemaValueEnum.AgreementEstimateItem_Agreement
            , ValueLBound = Agreement, CompareMethod = Models.SQLControllerListFilterField.CompareMethodEnum.Normal
            });

            return List(criteria);
        }

        #region Protected Functions
        /// <summary>
        /// Uses a forward-only, read-only cursor because the row is read once and never updated
        /// here.
        /// </summary>
        protected static Models.AgreementEstimateItemModel LoadModel(String CustNo, String LocNo
                                                             , String Agreement, int Counter)
        {
            Models.AgreementEstimateItemModel model = new Models.AgreementEstimateItemModel();

            ADODB.Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [AgrEstimate] WHERE [CustNo] = '" + Conn.SQLStr(CustNo)
                  + "' AND [LocNo] = '" + Conn.SQLStr(LocNo)
                  + "' AND [AgrmtNo] = '" + Conn.SQLStr(Agreement)
                  + "' AND [Counter] = " + Counter.ToString() ?? ""
                   , Conn
                   , ADODB.CursorTypeEnum.adOpenForwardOnly
                   , ADODB.LockTypeEnum.adLockReadOnly);

            // The recordset is closed before the throw so that the cursor is not left open.
            if (rs.EOF)
            {
                rs.Close();
                throw new Exceptions.ESCRecordNotFoundException("Could not find AgreementEstimateItem");
            }

            // ReadFields also fills the Original key fields, which a later Modify of this model
            // depends on.
            ReadFields(rs, model);

            rs.Close();

            return model;
        }

        /// <summary>
        /// Validate runs before any database access, so an invalid model never reaches the table.
        /// </summary>
        protected static void AddModel(Models.AgreementEstimateItemModel model)
        {
            model.Validate();

            ADODB.Recordset rs = new Recordset();
            // Looks up the model's full key on an updatable cursor. An empty result both proves
            // the key is free and serves as the recordset the new row is appended to.
            rs.Open("SELECT * FROM [AgrEstimate] WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo)
                  + "' AND [LocNo] = '" + Conn.SQLStr(model.LocNo)
                  + "' AND [AgrmtNo] = '" + Conn.SQLStr(model.Agreement)
                  + "' AND [Counter] = " + model.Counter.ToString() ?? ""
                   , Conn
                   , ADODB.CursorTypeEnum.adOpenDynamic
                   , ADODB.LockTypeEnum.adLockOptimistic);

            if ((rs.EOF == false))
            {
                rs.Close();
                throw new Exceptions.ESCRecordAlreadyExistsException("AgreementEstimateItem already exists");
            }

            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// Works in two steps. It first moves the row to a new key if the key changed, then
        /// rewrites every field of the row found under the current key.
        /// </summary>
        protected static void ModifyModel(Models.AgreementEstimateItemModel model)
        {
            model.Validate();

            // Compares each key value with the Original copy that ReadFields set. Only if any of
            // the four differ is the row rekeyed, by an UPDATE aimed at the old key.
            if (      (model.CustNo != model.OriginalCustNo)
               || (model.LocNo != model.OriginalLocNo)
               || (model.Agreement != model.OriginalAgreement)||(model.Counter != model.OriginalCounter))
            {
                // Any exception from the UPDATE is replaced by ESCRecordAlreadyExistsException, so
                // the underlying error is not passed on to the caller.
                try
                {
                    Conn.Execute(  "UPDATE [AgrEstimate]"
                                 + " SET "
                                 + "[CustNo] = '" + Conn.SQLStr(model.CustNo)
                                 + "', [LocNo] = '" + Conn.SQLStr(model.LocNo)
                                 + "', [AgrmtNo] = '" + Conn.SQLStr(model.Agreement)
                                 + "', [Counter] = " + model.Counter.ToString()
                                 + " WHERE [CustNo] = '" + Conn.SQLStr(model.OriginalCustNo)
                                 + "' AND [LocNo] = '" + Conn.SQLStr(model.OriginalLocNo)
                                 + "' AND [AgrmtNo] = '" + Conn.SQLStr(model.OriginalAgreement)
                               + "' AND [Counter] = " + model.OriginalCounter.ToString() ?? "" );
                }
                catch (Exception)
                {
                    throw new Exceptions.ESCRecordAlreadyExistsException( "Could not change the name of the item.  The item you specified may already exist.");
                }
            }

            // The row is looked up by its current key. This finds it only if the rekey above moved
            // it there or the key never changed.
            ADODB.Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [AgrEstimate] WHERE [CustNo] = '" + Conn.SQLStr(model.CustNo)
                   + "' AND [LocNo] = '" + Conn.SQLStr(model.LocNo)
                   + "' AND [AgrmtNo] = '" + Conn.SQLStr(model.Agreement)
                  + "' AND [Counter] = " + model.Counter.ToString() ?? ""
                   , Conn
                   , ADODB.CursorTypeEnum.adOpenDynamic
                   , ADODB.LockTypeEnum.adLockOptimistic);

            if (rs.EOF)
            {
                rs.Close();
                throw new Exceptions.ESCRecordNotFoundException("Could not find AgreementEstimateItem");
            }

            rs.Edit();
            // WriteFields rewrites the key columns as well, with the same values the lookup used.
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        protected static void DeleteModel(String CustNo, String LocNo, String Agreement, int Counter)
        {
            Conn.Execute("DELETE FROM [AgrEstimate] WHERE [CustNo] = '" + Conn.SQLStr(CustNo)
                       + "' AND [LocNo] = '" + Conn.SQLStr(LocNo)
                       + "' AND [AgrmtNo] = '" + Conn.SQLStr(Agreement)
                       + "' AND [Counter] = " + Counter.ToString() ?? "" );
        }

        /// <summary>
        /// Selects only the nine listed columns through BuildListQuery, which turns the criteria
        /// into the SQL statement.
        /// </summary>
        protected static List<Models.AgreementEstimateItemModel> List(Models.SQLControllerListCriteriaModel criteria)
        {
            System.Text.StringBuilder sql = new System.Text.StringBuilder();

            List<string> fields = new List<string>();
            fields.Add("CustNo");
            fields.Add("LocNo");
            fields.Add("AgrmtNo");
            fields.Add("Counter");
            fields.Add("Product");
            fields.Add("Desc");
            fields.Add("Quantity");
            fields.Add("Cost");
            fields.Add("BillAmt");
            sql.Append(BuildListQuery("AgrEstimate", criteria, fields));

            ADODB.Recordset rs = new Recordset();
            List<Models.AgreementEstimateItemModel> list = new List<Models.AgreementEstimateItemModel>();
  
            rs.Open(sql.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);
            while (!(rs.EOF))
            {
                // Rows are mapped here rather than through ReadFields. Listed models therefore get
                // no Original key values and no OperationState reset.
                Models.AgreementEstimateItemModel item = new Models.AgreementEstimateItemModel();
                item.CustNo = ReadString(rs, "CustNo");
                item.LocNo = ReadString(rs, "LocNo");
                item.Agreement = ReadString(rs, "AgrmtNo");
                item.Counter = ReadInteger(rs, "Counter");
                item.Product = ReadString(rs, "Product");
                item.Description = ReadString(rs, "Desc");
                // The numeric columns are read as double and converted to decimal for the model.
                item.Quantity = (decimal)(ReadDouble(rs, "Quantity"));
                item.Cost = (decimal)(ReadDouble(rs, "Cost"));
                item.BillAmount = (decimal)(ReadDouble(rs, "BillAmt"));

                list.Add(item);

                rs.MoveNext();
            }
            rs.Close();

            return list;
        }

        #endregion

        #region Private Functions
        /// <summary>
        /// Fills every property from the current record and copies each key part into its Original
        /// counterpart, so ModifyModel can later detect a key change.
        /// </summary>
        private static void ReadFields(ADODB.Recordset rs, SolveTia.Models.AgreementEstimateItemModel model)
        {
            model.CustNo = ReadString(rs, "CustNo");
            model.OriginalCustNo = model.CustNo;
            model.LocNo = ReadString(rs, "LocNo");
            model.OriginalLocNo = model.LocNo;
            model.Agreement = ReadString(rs, "AgrmtNo");
            model.OriginalAgreement = model.Agreement;
            model.Counter = ReadInteger(rs, "Counter");
            model.OriginalCounter = model.Counter;
            model.Product = ReadString(rs, "Product");
            model.Description = ReadString(rs, "Desc");
            model.Quantity = (decimal)(ReadDouble(rs, "Quantity"));
            model.Cost = (decimal)(ReadDouble(rs, "Cost"));
            model.BillAmount = (decimal)(ReadDouble(rs, "BillAmt"));
            model.OperationState = Models.BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// Writes into the current record only; the caller must have called AddNew or Edit before
        /// this and must call Update afterwards.
        /// </summary>
        private static void WriteFields(ADODB.Recordset rs, SolveTia.Models.AgreementEstimateItemModel model)
        {
            Write(rs, "CustNo", model.CustNo);
            Write(rs, "LocNo", model.LocNo);
            Write(rs, "AgrmtNo", model.Agreement);
            Write(rs, "Counter", model.Counter);
            Write(rs, "Product", model.Product);
            Write(rs, "Desc", model.Description);
            // Decimal amounts are converted to double before they are written to their columns.
            Write(rs, "Quantity", (double)(model.Quantity));
            Write(rs, "Cost", (double)(model.Cost));
            Write(rs, "BillAmt", (double)(model.BillAmount));

            // OperationState is reset to None here, before the caller runs rs.Update.
            model.OperationState = Models.BaseModel.OperationStateEnum.None;
        }
        #endregion
    }
}
