/*
 * Stores and reads invoice line items as rows of the SalesLed table through the shared ADODB
 * connection Conn, mapping each row to an InvoiceItemModel. The public methods only delegate to
 * the protected core methods, which do the SQL work and throw ESCRecordNotFoundException or
 * ESCRecordAlreadyExistsException when a key lookup fails. A row is keyed by Invoice plus Count
 * (the model's LineCounter); ReadFields copies both into the Original properties so that
 * ModifyModel can tell when a caller has changed the key and rename the row first. List queries
 * through BuildListQuery and decodes each row with the same column mapping that ReadFields uses,
 * while WriteFields is its inverse for inserts and edits.
 */
using ADODB;
using SolveTia.Exceptions;
using SolveTia.Models;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace SolveTia.SQLControllers
{

  /// <summary>
  /// Provides controller services for the InvoiceItem model.
  /// </summary>
  public class InvoiceItemController : SQLControllerBase
  {

    #region ===================================================================PUBLIC

    /// <summary>
    /// Loads an instance of the InvoiceItem model defined by the key.
    /// </summary>
    /// <param name="Invoice">Invoice key identifier</param>
    /// <param name="Counter">LineCounter key identifier</param>    
    public static InvoiceItemModel Load(string Invoice, string Counter)
    {
      // Throws ESCRecordNotFoundException from LoadModel when no SalesLed row has this Invoice and
      // Count.
      return LoadModel(Invoice, Counter);
    }    

    /// <summary>
    /// Adds the provided model instance to the database.
    /// </summary>
    /// <param name="model">Model instance.</param>
    public static void Add(InvoiceItemModel model)
    {
      // Rejects the model when its EntryID or its Invoice/LineCounter key is already present in
      // SalesLed.
      AddModel(model);
    }

    /// <summary>
    /// Updates the specified model instance in the database.
    /// </summary>
    /// <param name="model">Model instance.</param>
    public static void Modify(InvoiceItemModel model)
    {
      // The model should come from Load, so that its Original key values reflect the row as it is
      // stored.
      ModifyModel(model);
    }

    /// <summary>
    /// Deletes the InvoiceItem defined by the key from the database.
    /// </summary>
    /// <param name="Invoice">Invoice key identifier</param>
    /// <param name="Counter">LineCounter key identifier</param>
    public static void Delete(string Invoice, string Counter)
    {
      // No existence check is made, so a key with no matching row is not reported to the caller.
      DeleteModel(Invoice, Counter);
    }

    /// <summary>
    /// Returns a list of Invoice Item models based on a pre-defined set of criteria.
    /// </summary>
    /// <param name="Invoice">Invoice key identifier</param>
    /// <returns>List of items.</returns>
    public static List<InvoiceItemModel> List(string Invoice)
    {
      // Only the lower bound of the Invoice filter is set; how that becomes a WHERE condition is
      // decided by BuildListQuery.
      SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();
      criteria.Filter.Add(new SQLControllerListFilterField()
                          {
                            Field         = BaseModel.SchemaValueEnum.InvoiceItem_Invoice,
                            ValueLBound = Invoice
                          });
      // Sorting on the line counter returns the invoice's lines in Count order rather than in
      // whatever order the table yields.
      criteria.Sort.Add(new SQLControllerListSortField() { Field = BaseModel.SchemaValueEnum.InvoiceItem_LineCounter });
      // Hands the built criteria to the general List overload, which does the query and row
      // decoding.
      return List(criteria);
    }

    #endregion ================================================================PUBLIC
    #region ===================================================================PROTECTED

    /// <summary>
    /// Core implementation method that loads an instance of the InvoiceItem model defined by the key.
    /// </summary>
    /// <param name="Invoice">Invoice key identifier</param>
    /// <param name="LineCounter">LineCounter key identifier</param>    
    protected static InvoiceItemModel LoadModel(string Invoice, string LineCounter)
    {
      // The model is only filled after a row is found, so callers never receive a partly populated
      // instance.
      InvoiceItemModel model = new InvoiceItemModel();

      Recordset rs = new Recordset();
      // Each key value passes through Conn.SQLStr before it is placed inside a quoted literal; the
      // forward-only, read-only cursor is enough for a single row read.
      rs.Open("SELECT * FROM [SalesLed] WHERE [Invoice] = '" + Conn.SQLStr(Invoice) + "' AND [Count] = '" + Conn.SQLStr(LineCounter) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

      // EOF right after Open means no row matched; the recordset is closed before throwing so it
      // is not left open.
      if (rs.EOF)
      {
        rs.Close();
        throw new ESCRecordNotFoundException("Could not find InvoiceItem");
      }

      // ReadFields also records the Original key values that ModifyModel later compares against.
      ReadFields(rs, model);
      rs.Close();

      return model;
    }

    /// <summary>
    /// Core implementation method that adds the provided model instance to the database.
    /// </summary>
    /// <param name="model">Model instance.</param>
    protected static void AddModel(InvoiceItemModel model)
    {
      // Validation runs before any database access, so an invalid model fails without touching
      // SalesLed.
      model.Validate();

      Recordset rs = new Recordset();
      // The first duplicate check is on EntryID across the whole table, whatever the invoice or
      // line number; a read-only cursor suffices because it only tests existence.
      rs.Open("SELECT * FROM [SalesLed] WHERE [EntryID] = '" + Conn.SQLStr(model.EntryID) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

      if (!rs.EOF)
      {
        rs.Close();
        throw new ESCRecordAlreadyExistsException("InvoiceItem already exists");
      }

      // The same Recordset object is reused, so it must be closed before it is reopened with an
      // updatable cursor.
      rs.Close();
      // Reopening on the key both checks for a duplicate key and yields a static, optimistically
      // locked recordset that AddNew can write to.
      rs.Open("SELECT * FROM [SalesLed] WHERE [Invoice] = '" + Conn.SQLStr(model.Invoice) + "' AND [Count] = '" + Conn.SQLStr(model.LineCounter) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);

      // Both duplicate checks throw the same exception type and message, so a caller cannot tell
      // which one failed.
      if (!rs.EOF)
      {
        rs.Close();
        throw new ESCRecordAlreadyExistsException("InvoiceItem already exists");
      }

      // The new row is written into the recordset by WriteFields and reaches the table only when
      // Update is called.
      rs.AddNew();
      WriteFields(rs, model);
      rs.Update();
      rs.Close();
    }

    /// <summary>
    /// Core implementation method that updates the specified model instance in the database.
    /// </summary>
    /// <param name="model">Model instance.</param>
    protected static void ModifyModel(InvoiceItemModel model)
    {
      // Validation runs before any key rename, so a rejected model leaves the stored row
      // unchanged.
      model.Validate();

      // Example: a model loaded as Invoice "1001", LineCounter "3" and then given LineCounter "4"
      // takes this branch, moving the row to 1001/4 before the select below looks it up under the
      // new key.
      if (model.Invoice != model.OriginalInvoice || model.LineCounter != model.OriginalLineCounter)
      {
        try
        {
          // Only the two key columns are changed here; every other column is rewritten afterwards
          // through the recordset.
          Conn.Execute("UPDATE [SalesLed] SET [Invoice] = '" + Conn.SQLStr(model.Invoice) + "', [Count] = '" + Conn.SQLStr(model.LineCounter) + "' WHERE [Invoice] = '" + Conn.SQLStr(model.OriginalInvoice) + "' AND [Count] = '" + Conn.SQLStr(model.OriginalLineCounter) + "'");
        }
        catch (Exception)
        {
          // Any failure of the UPDATE, not only a duplicate key, is reported as this exception,
          // and the original error is not kept.
          throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
        }
      }

      // The row is selected by the current key, which after a rename is the new one.
      Recordset rs = new Recordset();
      // A static cursor with optimistic locking is needed so that the row can be edited and
      // updated.
      rs.Open("SELECT * FROM [SalesLed] WHERE [Invoice] = '" + Conn.SQLStr(model.Invoice) + "' AND [Count] = '" + Conn.SQLStr(model.LineCounter) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);

      // Reached when neither the current key nor a successful rename produced a matching row.
      if (rs.EOF)
      {
        rs.Close();
        throw new ESCRecordNotFoundException("Could not find InvoiceItem");
      }

      // Edit, WriteFields and Update rewrite every mapped column, including the key columns with
      // their current values.
      rs.Edit();
      WriteFields(rs, model);
      rs.Update();
      rs.Close();
    }

    /// <summary>
    /// Core implementation method that deletes the InvoiceItem defined by the key from the database.
    /// </summary>
    /// <param name="Invoice">Invoice key identifier</param>
    /// <param name="LineCounter">LineCounter key identifier</param>
    protected static void DeleteModel(string Invoice, string LineCounter)
    {
      // The whole key is matched, so at most the rows sharing this Invoice and Count are removed.
      Conn.Execute("DELETE FROM [SalesLed] WHERE [Invoice] = '" + Conn.SQLStr(Invoice) + "' AND [Count] = '" + Conn.SQLStr(LineCounter) + "'");
    }

    #endregion ================================================================PROTECTED
    #region ===================================================================INTERNAL

    /// <summary>
    /// Returns a list of InvoiceItem models based on a set of criteria.
    /// </summary>
    /// <param name="criteria">List criteria model</param>
    /// <returns>List of InvoiceItem model instances.</returns>
    public static List<InvoiceItemModel> List(SQLControllerListCriteriaModel criteria)
    {
      // The SQL text is built by BuildListQuery and only appended here before it is passed to
      // Open.
      StringBuilder sql         = new StringBuilder();
      // Holds the SalesLed column names decoded in the loop below and is given to BuildListQuery
      // together with the criteria.
      List<string>  validFields = new List<string>();
      validFields.Add("Invoice");
      validFields.Add("Count");
      validFields.Add("Prod");
      validFields.Add("FirstLine");
      validFields.Add("Desc");
      validFields.Add("Quan");
      validFields.Add("Price");
      validFields.Add("Amount");
      validFields.Add("WH");
      validFields.Add("PType");
      validFields.Add("JBClass");
      validFields.Add("Serial");
      validFields.Add("SCredit");
      validFields.Add("Cost");
      validFields.Add("CDebit");
      validFields.Add("CCredit");
      validFields.Add("Tax1");
      validFields.Add("Tax2");
      validFields.Add("Tax3");
      validFields.Add("Tax4");
      validFields.Add("EPA");
      validFields.Add("MiscNum");
      validFields.Add("Warranty");
      validFields.Add("NoPrint");
      validFields.Add("Taxed");
      validFields.Add("Costed");
      validFields.Add("EqCounter");
      validFields.Add("EntryID");
      validFields.Add("Tax5");
      validFields.Add("Tax6");
      validFields.Add("AssemblyID");
      validFields.Add("AssemblyQuan");
      validFields.Add("MarkupValue");
      validFields.Add("Spiff");
      validFields.Add("Accepted");

      // The listing reads the SalesLed table directly, the same table that Load, Add, Modify and
      // Delete use.
      sql.Append(BuildListQuery("SalesLed", criteria, validFields));

      Recordset                 rs = new Recordset();
      List<InvoiceItemModel> list = new List<InvoiceItemModel>();
      // A single forward pass over the results is all the loop needs, so a forward-only, read-only
      // cursor is used.
      rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

      // Each row becomes a new model appended in query order; an empty result gives an empty list.
      while (!rs.EOF)
      {
        InvoiceItemModel item = new InvoiceItemModel();
        item.Invoice = ReadString(rs, "Invoice");
        item.LineCounter = ReadString(rs, "Count");
        item.Item = ReadString(rs, "Prod");
        // FirstLine is stored as an integer and any nonzero value reads as true; WriteFields
        // stores true as -1.
        item.IsFirstLine = ReadInteger(rs, "FirstLine") != 0;
        item.Description = ReadString(rs, "Desc");
        item.Quantity = (decimal)ReadDouble(rs, "Quan");
        item.Price = (decimal)ReadDouble(rs, "Price");
        item.Amount = (decimal)ReadDouble(rs, "Amount");
        item.Warehouse = ReadString(rs, "WH");
        // PType holds a one-letter code; a code that matches no case, including an empty one,
        // leaves PartType at the model's default value.
        switch (ReadString(rs, "PType"))
        {
          case "M":
            item.PartType = InvoiceItemModel.PartTypeEnum.Material;
            break;
          case "L":
            item.PartType = InvoiceItemModel.PartTypeEnum.Labor;
            break;
          case "O":
            item.PartType = InvoiceItemModel.PartTypeEnum.Other;
            break;
          case "C":
            item.PartType = InvoiceItemModel.PartTypeEnum.Contract;
            break;
          case "D":
            item.PartType = InvoiceItemModel.PartTypeEnum.Discount;
            break;
          case "F":
            item.PartType = InvoiceItemModel.PartTypeEnum.FlatRate;
            break;
          case "H":
            item.PartType = InvoiceItemModel.PartTypeEnum.Helper;
            break;
          case "A":
            item.PartType = InvoiceItemModel.PartTypeEnum.Agreement;
            break;
          case "E":
            item.PartType = InvoiceItemModel.PartTypeEnum.Equipment;
            break;
        }

        item.JobClass = ReadString(rs, "JBClass");
        item.SerialNumber = ReadString(rs, "Serial");
        item.SalesAccount = ReadString(rs, "SCredit");
        item.Cost = (decimal)ReadDouble(rs, "Cost");
        item.CostDebitAccount = ReadString(rs, "CDebit");
        item.CostCreditAccount = ReadString(rs, "CCredit");
        item.Tax1 = (decimal)ReadDouble(rs, "Tax1");
        item.Tax2 = (decimal)ReadDouble(rs, "Tax2");
        item.Tax3 = (decimal)ReadDouble(rs, "Tax3");
        item.Tax4 = (decimal)ReadDouble(rs, "Tax4");
        item.UsageAmount = (decimal)ReadDouble(rs, "EPA");
        item.DiscountPercent = (decimal)ReadDouble(rs, "MiscNum");
        // Warranty is read into a nullable date, so a row without a date gives a null expiration.
        item.WarrantyExpiration = ReadDateTimeNull(rs, "Warranty");
        // NoPrint uses the same integer encoding as FirstLine, while Taxed, Costed and Accepted
        // below are read through ReadBoolean.
        item.NoPrint = ReadInteger(rs, "NoPrint") != 0;
        item.IsTaxed = ReadBoolean(rs, "Taxed");
        item.Costed = ReadBoolean(rs, "Costed");
        item.EquipmentCounter = ReadString(rs, "EqCounter");
        item.EntryID = ReadString(rs, "EntryID");
        item.Tax5 = (decimal)ReadDouble(rs, "Tax5");
        item.Tax6 = (decimal)ReadDouble(rs, "Tax6");
        item.AssemblyID = ReadString(rs, "AssemblyID");
        item.AssemblyQuan = (decimal)ReadDouble(rs, "AssemblyQuan");
        item.MarkupValue = (decimal)ReadDouble(rs, "MarkupValue");
        item.Spiff = (decimal)ReadDouble(rs, "Spiff");
        item.Accepted = ReadBoolean(rs, "Accepted");

        list.Add(item);
        // MoveNext must come after the row is read; the loop stops once it reaches EOF.
        rs.MoveNext();
      }

      // The recordset is closed only after every row has been copied into the list.
      rs.Close();

      return list;
    }

    #endregion ================================================================INTERNAL
    #region ===================================================================PRIVATE

    /// <summary>
    /// Reads field values from the Recordset instance and populates the InvoiceItem model.
    /// </summary>
    /// <param name="rs">Recordset instance.</param>
    /// <param name="model">InvoiceItem model instance.</param>
    private static void ReadFields(Recordset rs, InvoiceItemModel model)
    {
      model.Invoice = ReadString(rs, "Invoice");
      // Keeping the loaded key in the Original properties is what lets ModifyModel detect a key
      // change and run its rename.
      model.OriginalInvoice = model.Invoice;
      model.LineCounter = ReadString(rs, "Count");
      model.OriginalLineCounter = model.LineCounter;
      model.Item = ReadString(rs, "Prod");
      model.IsFirstLine = ReadInteger(rs, "FirstLine") != 0;
      model.Description = ReadString(rs, "Desc");
      model.Quantity = (decimal)ReadDouble(rs, "Quan");
      model.Price = (decimal)ReadDouble(rs, "Price");
      model.Amount = (decimal)ReadDouble(rs, "Amount");
      model.Warehouse = ReadString(rs, "WH");
      // This letter mapping must match the one in List and its reverse in WriteFields, or part
      // types will not survive a save and reload.
      switch (ReadString(rs, "PType"))
      {
        case "M":
          model.PartType = InvoiceItemModel.PartTypeEnum.Material;
          break;
        case "L":
          model.PartType = InvoiceItemModel.PartTypeEnum.Labor;
          break;
        case "O":
          model.PartType = InvoiceItemModel.PartTypeEnum.Other;
          break;
        case "C":
          model.PartType = InvoiceItemModel.PartTypeEnum.Contract;
          break;
        case "D":
          model.PartType = InvoiceItemModel.PartTypeEnum.Discount;
          break;
        case "F":
          model.PartType = InvoiceItemModel.PartTypeEnum.FlatRate;
          break;
        case "H":
          model.PartType = InvoiceItemModel.PartTypeEnum.Helper;
          break;
        case "A":
          model.PartType = InvoiceItemModel.PartTypeEnum.Agreement;
          break;
        case "E":
          model.PartType = InvoiceItemModel.PartTypeEnum.Equipment;
          break;
      }

      model.JobClass = ReadString(rs, "JBClass");
      model.SerialNumber = ReadString(rs, "Serial");
      model.SalesAccount = ReadString(rs, "SCredit");
      model.Cost = (decimal)ReadDouble(rs, "Cost");
      model.CostDebitAccount = ReadString(rs, "CDebit");
      model.CostCreditAccount = ReadString(rs, "CCredit");
      model.Tax1 = (decimal)ReadDouble(rs, "Tax1");
      model.Tax2 = (decimal)ReadDouble(rs, "Tax2");
      model.Tax3 = (decimal)ReadDouble(rs, "Tax3");
      model.Tax4 = (decimal)ReadDouble(rs, "Tax4");
      model.UsageAmount = (decimal)ReadDouble(rs, "EPA");
      model.DiscountPercent = (decimal)ReadDouble(rs, "MiscNum");
      model.WarrantyExpiration = ReadDateTimeNull(rs, "Warranty");
      model.NoPrint = ReadInteger(rs, "NoPrint") != 0;
      model.IsTaxed = ReadBoolean(rs, "Taxed");
      model.Costed = ReadBoolean(rs, "Costed");
      model.EquipmentCounter = ReadString(rs, "EqCounter");
      model.EntryID = ReadString(rs, "EntryID");
      model.Tax5 = (decimal)ReadDouble(rs, "Tax5");
      model.Tax6 = (decimal)ReadDouble(rs, "Tax6");
      model.AssemblyID = ReadString(rs, "AssemblyID");
      model.AssemblyQuan = (decimal)ReadDouble(rs, "AssemblyQuan");
      model.MarkupValue = (decimal)ReadDouble(rs, "MarkupValue");
      model.Spiff = (decimal)ReadDouble(rs, "Spiff");
      model.Accepted = ReadBoolean(rs, "Accepted");
      // Marks the model as matching the stored row once every field has been read.
      model.OperationState = Models.BaseModel.OperationStateEnum.None;
    }

    /// <summary>
    /// Writes field values to the Recordset instance from the InvoiceItem model.
    /// </summary>
    /// <param name="rs">Recordset instance.</param>
    /// <param name="model">InvoiceItem model instance.</param>
    private static void WriteFields(Recordset rs, InvoiceItemModel model)
    {
      // Every column that ReadFields reads is written back here except EmployeeName-free extras;
      // the key columns are included, so an edit rewrites them with the model's current values.
      Write(rs, "Invoice", model.Invoice);
      Write(rs, "Count", model.LineCounter);
      Write(rs, "Prod", model.Item);
      // Example: IsFirstLine true is stored as -1, and reading -1 back gives -1 != 0, which is
      // true again.
      Write(rs, "FirstLine", model.IsFirstLine ? -1 : 0);
      Write(rs, "Desc", model.Description);
      // Decimal values are stored as doubles and come back through ReadDouble with a decimal cast,
      // so they pass through double precision on each save and load.
      Write(rs, "Quan", (double)model.Quantity);
      Write(rs, "Price", (double)model.Price);
      Write(rs, "Amount", (double)model.Amount);
      Write(rs, "WH", model.Warehouse);
      // A PartType outside these nine cases writes nothing to PType, so the column keeps its
      // current value on an edit or its default on an insert.
      switch (model.PartType)
      {
        case InvoiceItemModel.PartTypeEnum.Material:
          Write(rs, "PType", "M");
          break;
        case InvoiceItemModel.PartTypeEnum.Labor:
          Write(rs, "PType", "L");
          break;
        case InvoiceItemModel.PartTypeEnum.Other:
          Write(rs, "PType", "O");
          break;
        case InvoiceItemModel.PartTypeEnum.Contract:
          Write(rs, "PType", "C");
          break;
        case InvoiceItemModel.PartTypeEnum.Discount:
          Write(rs, "PType", "D");
          break;
        case InvoiceItemModel.PartTypeEnum.FlatRate:
          Write(rs, "PType", "F");
          break;
        case InvoiceItemModel.PartTypeEnum.Helper:
          Write(rs, "PType", "H");
          break;
        case InvoiceItemModel.PartTypeEnum.Agreement:
          Write(rs, "PType", "A");
          break;
        case InvoiceItemModel.PartTypeEnum.Equipment:
          Write(rs, "PType", "E");
          break;
      }

      Write(rs, "JBClass", model.JobClass);
      Write(rs, "Serial", model.SerialNumber);
      Write(rs, "SCredit", model.SalesAccount);
      Write(rs, "Cost", (double)model.Cost);
      Write(rs, "CDebit", model.CostDebitAccount);
      Write(rs, "CCredit", model.CostCreditAccount);
      Write(rs, "Tax1", (double)model.Tax1);
      Write(rs, "Tax2", (double)model.Tax2);
      Write(rs, "Tax3", (double)model.Tax3);
      Write(rs, "Tax4", (double)model.Tax4);
      Write(rs, "EPA", (double)model.UsageAmount);
      Write(rs, "MiscNum", (double)model.DiscountPercent);
      // The nullable warranty date is handed to Write as it is, so a null expiration reaches the
      // row as written by Write.
      Write(rs, "Warranty", model.WarrantyExpiration);
      Write(rs, "NoPrint", model.NoPrint ? -1 : 0);
      // Taxed, Costed and Accepted are passed as booleans, unlike FirstLine and NoPrint, which use
      // the integer encoding.
      Write(rs, "Taxed", model.IsTaxed);
      Write(rs, "Costed", model.Costed);
      Write(rs, "EqCounter", model.EquipmentCounter);
      Write(rs, "EntryID", model.EntryID);
      Write(rs, "Tax5", (double)model.Tax5);
      Write(rs, "Tax6", (double)model.Tax6);
      Write(rs, "AssemblyID", model.AssemblyID);
      Write(rs, "AssemblyQuan", (double)model.AssemblyQuan);
      Write(rs, "MarkupValue", (double)model.MarkupValue);
      Write(rs, "Spiff", (double)model.Spiff);
      Write(rs, "Accepted", model.Accepted);
      // The state is reset here, before the caller runs rs.Update to commit the row.
      model.OperationState = Models.BaseModel.OperationStateEnum.None;
    }

    #endregion ================================================================PRIVATE
  }
}
