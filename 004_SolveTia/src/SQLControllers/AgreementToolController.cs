/*
 * Maps rows of the Tools table, keyed by the single Tool column and carrying a Desc column, to
 * AgreementToolModel objects whose Name and Description hold those values. Public methods forward
 * to protected ones that query through the inherited Conn, and a loaded model keeps OriginalName
 * so that a later modify can rename the stored row before editing it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using SolveTia.Exceptions;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
   public class AgreementToolController : SQLControllerBase
   {

      #region Public methods
      public static AgreementToolModel Load(string Name)
      {
         return LoadModel(Name);
      }
      public static void Add(AgreementToolModel model)
      {
         AddModel(model);
      }
      public static void Modify(AgreementToolModel model)
      {
         ModifyModel(model);
      }
      public static void Delete(string Name)
      {
         DeleteModel(Name);
      }
      /// <summary>
      /// Passes an empty criteria object, so filtering and ordering are whatever BuildListQuery
      /// produces with no conditions.
      /// </summary>
      public static List<AgreementToolModel> List()
      {
         return List(new SQLControllerListCriteriaModel());
      }
      #endregion
      #region Protected methods
      /// <summary>
      /// The Name argument is matched against the Tool column; no row raises
      /// ESCRecordNotFoundException after the recordset is closed.
      /// </summary>
      protected static AgreementToolModel LoadModel(string Name)
      {
         //Local Variables.
         AgreementToolModel model = new AgreementToolModel();
         Recordset rs = new Recordset();

         //Query
         rs.Open("SELECT * FROM [Tools] WHERE [Tool] = '" + Conn.SQLStr(Name) + "'", Conn);

         //Check for not found.
         if (rs.EOF)
         {
            rs.Close();
            throw new ESCRecordNotFoundException("Could not find AgreementTool");
         }

         //Read Fields.
         ReadFields(rs, model);

         //Close.
         rs.Close();

         //Return
         return model;
      }
      /// <summary>
      /// Validate runs first; a row already holding this Tool value raises
      /// ESCRecordAlreadyExistsException, otherwise a new row is appended through the same
      /// recordset.
      /// </summary>
      protected static void AddModel(AgreementToolModel model)
      {
         //Validate new model.
         model.Validate();

         //Open recordset but don't load for add.
         Recordset rs = new Recordset();
         rs.Open("SELECT * FROM [Tools] WHERE [Tool] = '" + Conn.SQLStr(model.Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

         //Check for already exists
         if (!rs.EOF)
         {
            rs.Close();
            throw new ESCRecordAlreadyExistsException("AgreementTool already exists");
         }

         //Prepare for adding.
         rs.AddNew();

         //Write fields.
         WriteFields(rs, model);

         //Update
         rs.Update();

         //Close
         rs.Close();
      }
      /// <summary>
      /// Renames first when Name differs from OriginalName, because the edit below locates the row
      /// by the new Name.
      /// </summary>
      protected static void ModifyModel(AgreementToolModel model)
      {
         //Validate model.
         model.Validate();

         //Original name may be changed so check for updating 
         if (model.Name != model.OriginalName)
            try
            {
               // Only the Tools row is renamed; nothing in this method changes rows in other
               // tables that hold the old Tool value. Any failure is rethrown as
               // ESCRecordAlreadyExistsException.
               Conn.Execute("UPDATE [Tools] SET [Tool] = '" + Conn.SQLStr(model.Name) + "' WHERE [Tool] = '" + Conn.SQLStr(model.OriginalName) + "'");
            }
            catch (Exception)
            {
               throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
            }

         //Open recordset for editing.
         Recordset rs = new Recordset();
         rs.Open("SELECT * FROM [Tools] WHERE [Tool] = '" + Conn.SQLStr(model.Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

         //Check for not found.
         if (rs.EOF)
         {
            rs.Close();
            throw new ESCRecordNotFoundException("Could not find AgreementTool");
         }

         //Prepare for edit.
         rs.Edit();

         //Write fields.
         WriteFields(rs, model);

         //Update
         rs.Update();

         //Close.
         rs.Close();
      }
      /// <summary>
      /// No check is made that a row was removed, so deleting an unknown name is silent.
      /// </summary>
      protected static void DeleteModel(string Name)
      {
         //Delete
         Conn.Execute("DELETE FROM [Tools] WHERE [Tool] = '" + Conn.SQLStr(Name) + "'");
      }
      protected static List<AgreementToolModel> List(SQLControllerListCriteriaModel criteria)
      {
         //Columns we want in the result.
         StringBuilder sqlColumns = new StringBuilder();
         List<string> columns = new List<string>();
         columns.Add("Tool");
         columns.Add("Desc");

         //Build Form List.
         sqlColumns.Append(BuildListQuery("Tools", criteria, columns));

         //Local Variables.
         Recordset rs = new Recordset();
         List<AgreementToolModel> list = new List<AgreementToolModel>();

         //Query.
         rs.Open(sqlColumns.ToString(), Conn);

         //List.
         while (!rs.EOF)
         {
            AgreementToolModel m = new AgreementToolModel();
            m.Name = ReadString(rs, "Tool");
            m.Description = ReadString(rs, "Desc");
            list.Add(m);

            rs.MoveNext();
         }

         //Close.
         rs.Close();

         //Return
         return list;
      }
      #endregion
      #region Private Methods
      /// <summary>
      /// Name and OriginalName get the same value so a fresh load carries no pending rename.
      /// </summary>
      private static void ReadFields(Recordset rs, AgreementToolModel model)
      {
         model.Name = ReadString(rs, "Tool");
         model.OriginalName = model.Name;
         model.Description = ReadString(rs, "Desc");
         model.OperationState = AgreementToolModel.OperationStateEnum.None;
      }
      /// <summary>
      /// Must be called after AddNew or Edit and before Update; it writes Tool and Desc and marks
      /// the model unchanged.
      /// </summary>
      private static void WriteFields(Recordset rs, AgreementToolModel model)
      {
         Write(rs, "Tool", model.Name);
         Write(rs, "Desc", model.Description);
         model.OperationState = AgreementToolModel.OperationStateEnum.None;
      }
      #endregion
   }
}
