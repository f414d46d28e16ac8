/*
 * Reads, lists, adds, modifies and deletes tax codes in the TaxCodes table, converting between a
 * row's six numbered groups of item columns and the model's Items list. Load reads the row into
 * the model's numbered fields, then PostLoadProcess folds them into Items and drops empty entries.
 * Add and Modify first run PreprocessSave, which spreads Items back into the numbered fields, and
 * then WriteFields copies those fields to the recordset. Renaming depends on OriginalName, which
 * ReadFields sets: Modify carries the new name into Sales and Location after the TaxCodes row is
 * renamed. Delete refuses while either of those tables still refers to the code.
 */
using SolveTia.Exceptions;
using SolveTia.Models;
using System.Collections.Generic;
using System.Text;

namespace SolveTia.SQLControllers
{
  /// <summary>
  /// Every member is static and works through the shared Conn connection and the Read/Write
  /// helpers; callers that need the item entries must use Load, not List.
  /// </summary>
  public class TaxCodeController : SQLControllerBase
  {
    #region "Load and Save"
    /// <summary>
    /// Throws the not-found exception from LoadModel when no row has this code; otherwise the
    /// returned model has OriginalName equal to Name and Items already built.
    /// </summary>
    public static TaxCodeModel Load(string Name)
    {
      TaxCodeModel model = LoadModel(Name);
      PostLoadProcess(model);
      return model;
    }
    /// <summary>
    /// Must run once per freshly read model: each call appends six more entries to Items, so a
    /// second call on the same model would duplicate them.
    /// </summary>
    public static void PostLoadProcess(TaxCodeModel model)
    {

      // Slots are appended in order 1 to 6, and PreprocessSave later assigns slots by list
      // position, so surviving items end up packed into the lowest slots. Example: if only slots 2
      // and 5 hold data, Items ends with two entries and the next save writes them to slots 1 and
      // 2.
      model.Items.Add(new TaxItemModel() { Account = model.Acct1, Agreement = model.ServAgr1, Description = model.TDesc1, Labor = model.Labor1, Material = model.Material1, Name = model.Name1, Other = model.Other1, Rate = model.Rate1, Vendor = model.Vendor1 });
      model.Items.Add(new TaxItemModel() { Account = model.Acct2, Agreement = model.ServAgr2, Description = model.TDesc2, Labor = model.Labor2, Material = model.Material2, Name = model.Name2, Other = model.Other2, Rate = model.Rate2, Vendor = model.Vendor2 });
      model.Items.Add(new TaxItemModel() { Account = model.Acct3, Agreement = model.ServAgr3, Description = model.TDesc3, Labor = model.Labor3, Material = model.Material3, Name = model.Name3, Other = model.Other3, Rate = model.Rate3, Vendor = model.Vendor3 });
      model.Items.Add(new TaxItemModel() { Account = model.Acct4, Agreement = model.ServAgr4, Description = model.TDesc4, Labor = model.Labor4, Material = model.Material4, Name = model.Name4, Other = model.Other4, Rate = model.Rate4, Vendor = model.Vendor4 });
      model.Items.Add(new TaxItemModel() { Account = model.Acct5, Agreement = model.ServAgr5, Description = model.TDesc5, Labor = model.Labor5, Material = model.Material5, Name = model.Name5, Other = model.Other5, Rate = model.Rate5, Vendor = model.Vendor5 });
      model.Items.Add(new TaxItemModel() { Account = model.Acct6, Agreement = model.ServAgr6, Description = model.TDesc6, Labor = model.Labor6, Material = model.Material6, Name = model.Name6, Other = model.Other6, Rate = model.Rate6, Vendor = model.Vendor6 });

      // Iterates over a copy made by ToArray, because removing from the list while enumerating it
      // directly would throw.
      foreach (TaxItemModel item in model.Items.ToArray())
      {
        if (item.IsEmpty())
          model.Items.Remove(item);
      }

    }

    /// <summary>
    /// PreprocessSave must come first so that the numbered fields WriteFields stores reflect the
    /// current Items; AddModel then validates and rejects a code that already exists.
    /// </summary>
    public static void Add(TaxCodeModel model)
    {
      PreprocessSave(model);
      AddModel(model);
    }
    /// <summary>
    /// ModifyModel renames the TaxCodes row before the references below are rewritten; if the
    /// rename or the write fails, ModifyModel throws and Sales and Location are left untouched.
    /// </summary>
    public static void Modify(TaxCodeModel model)
    {
      PreprocessSave(model);
      ModifyModel(model);

      // Relies on OriginalName as set by ReadFields, and Name must be non-null here since Equals
      // is called on it.
      if (!model.Name.Equals(model.OriginalName))
      {
        // Points every Sales and Location row that used the old code at the new one, so the
        // references still match after the rename; each runs as its own statement after the
        // TaxCodes update.
        Conn.Execute("UPDATE Sales SET TaxCode = '" + Conn.SQLStr(model.Name) + "' WHERE TaxCode = '" + Conn.SQLStr(model.OriginalName) + "'");
        Conn.Execute("UPDATE Location SET TaxCode = '" + Conn.SQLStr(model.Name) + "' WHERE TaxCode = '" + Conn.SQLStr(model.OriginalName) + "'");
      }

    }
    /// <summary>
    /// Clears the account, name, description, rate and vendor fields of all six slots, so a slot
    /// with no matching item is saved blank, and then copies Items into the slots by position. The
    /// labor, material, other and agreement flags are set only for slots that receive an item.
    /// </summary>
    private static void PreprocessSave(TaxCodeModel model)
    {
      model.Acct1 = "";
      model.Name1 = "";
      model.TDesc1 = "";
      model.Rate1 = 0.0m;
      model.Vendor1 = "";
      model.Acct2 = "";
      model.Name2 = "";
      model.TDesc2 = "";
      model.Rate2 = 0.0m;
      model.Vendor2 = "";
      model.Acct3 = "";
      model.Name3 = "";
      model.TDesc3 = "";
      model.Rate3 = 0.0m;
      model.Vendor3 = "";
      model.Acct4 = "";
      model.Name4 = "";
      model.TDesc4 = "";
      model.Rate4 = 0.0m;
      model.Vendor4 = "";
      model.Acct5 = "";
      model.Name5 = "";
      model.TDesc5 = "";
      model.Rate5 = 0.0m;
      model.Vendor5 = "";
      model.Acct6 = "";
      model.Name6 = "";
      model.TDesc6 = "";
      model.Rate6 = 0.0m;
      model.Vendor6 = "";

      // count is one-based to line up with the slot suffixes; a seventh or later item matches no
      // case and is not stored.
      int count = 1;
      foreach (TaxItemModel item in model.Items)
      {
        switch (count)
        {
          case 1:
            model.Acct1 = item.Account;
            model.Name1 = item.Name;
            model.TDesc1 = item.Description;
            model.Rate1 = item.Rate;
            model.Vendor1 = item.Vendor;
            model.Labor1 = item.Labor;
            model.Material1 = item.Material;
            model.Other1 = item.Other;
            model.ServAgr1 = item.Agreement;
            break;
          case 2:
            model.Acct2 = item.Account;
            model.Name2 = item.Name;
            model.TDesc2 = item.Description;
            model.Rate2 = item.Rate;
            model.Vendor2 = item.Vendor;
            model.Labor2 = item.Labor;
            model.Material2 = item.Material;
            model.Other2 = item.Other;
            model.ServAgr2 = item.Agreement;
            break;
          case 3:
            model.Acct3 = item.Account;
            model.Name3 = item.Name;
            model.TDesc3 = item.Description;
            model.Rate3 = item.Rate;
            model.Vendor3 = item.Vendor;
            model.Labor3 = item.Labor;
            model.Material3 = item.Material;
            model.Other3 = item.Other;
            model.ServAgr3 = item.Agreement;
            break;
          case 4:
            model.Acct4 = item.Account;
            model.Name4 = item.Name;
            model.TDesc4 = item.Description;
            model.Rate4 = item.Rate;
            model.Vendor4 = item.Vendor;
            model.Labor4 = item.Labor;
            model.Material4 = item.Material;
            model.Other4 = item.Other;
            model.ServAgr4 = item.Agreement;
            break;
          case 5:
            model.Acct5 = item.Account;
            model.Name5 = item.Name;
            model.TDesc5 = item.Description;
            model.Rate5 = item.Rate;
            model.Vendor5 = item.Vendor;
            model.Labor5 = item.Labor;
            model.Material5 = item.Material;
            model.Other5 = item.Other;
            model.ServAgr5 = item.Agreement;
            break;
          case 6:
            model.Acct6 = item.Account;
            model.Name6 = item.Name;
            model.TDesc6 = item.Description;
            model.Rate6 = item.Rate;
            model.Vendor6 = item.Vendor;
            model.Labor6 = item.Labor;
            model.Material6 = item.Material;
            model.Other6 = item.Other;
            model.ServAgr6 = item.Agreement;
            break;
        }
        count++;
      }

    }
    /// <summary>
    /// Both reference checks run before DeleteModel, so a code that is still referenced leaves the
    /// TaxCodes row in place. The comparison with EXEMPT is exact and case-sensitive.
    /// </summary>
    public static void Delete(string Name)
    {
      if (Name.Equals("EXEMPT"))
          throw new ESCValidationException("The exempt tax code cannot be deleted.");

      // One Recordset serves both lookups; it is closed before each throw and before it is
      // reopened.
      Recordset rs = new Recordset();

      rs.Open("SELECT TaxCode FROM Sales WHERE TaxCode = '" + Conn.SQLStr(Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);
      // A single matching row is enough to block the delete; only existence is tested.
      if (!rs.EOF)
      {
        rs.Close();
        throw new ESCForeignKeyException("The tax code has been used in sales.  You must remove this tax code from all sales invoices before you can delete it.");
      }
      rs.Close();

      rs.Open("SELECT TaxCode FROM Location WHERE TaxCode = '" + Conn.SQLStr(Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);
      if (!rs.EOF)
      {
        rs.Close();
        throw new ESCForeignKeyException("You must remove all references to this tax code from customers before you can delete it");
      }
      rs.Close();

      DeleteModel(Name);
    }
    #endregion
    #region "Models and Conversion"
    /// <summary>
    /// Returns every tax code sorted by name, with only the partial fields that the criteria
    /// overload of List reads.
    /// </summary>
    public static List<TaxCodeModel> List()
    {
      SQLControllerListCriteriaModel crit = new SQLControllerListCriteriaModel();
      crit.Sort.Add(new SQLControllerListSortField()
      {
        Field = BaseModel.SchemaValueEnum.TaxCode_Name
      });
      return List(crit);
    }
    /// <summary>
    /// Uses a forward-only, read-only cursor because the row is only read; PostLoadProcess is left
    /// to the caller.
    /// </summary>
    protected static TaxCodeModel LoadModel(string Name)
    {
      TaxCodeModel model = new TaxCodeModel();
      Recordset rs = new Recordset();
      rs.Open("SELECT * FROM [TaxCodes] WHERE [Code] = '" + Conn.SQLStr(Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);
      if (rs.EOF)
      {
        rs.Close();
        throw new ESCRecordNotFoundException("Could not find TaxCode");
      }
      ReadFields(rs, model);
      rs.Close();
      return model;
    }
    /// <summary>
    /// Validate runs before any database access, so an invalid model throws without touching the
    /// table. The lookup that checks for an existing code is opened with a dynamic, optimistic-lock
    /// cursor so that AddNew can insert through the same recordset.
    /// </summary>
    protected static void AddModel(TaxCodeModel model)
    {
      model.Validate();
      Recordset rs = new Recordset();
      rs.Open("SELECT * FROM [TaxCodes] WHERE [Code] = '" + Conn.SQLStr(model.Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic);
      if (!rs.EOF)
      {
        rs.Close();
        throw new ESCRecordAlreadyExistsException("TaxCode already exists");
      }
      rs.AddNew();
      WriteFields(rs, model);
      rs.Update();
      rs.Close();
    }
    /// <summary>
    /// Renames the key first and then reopens the row under the new name. Any failure of the rename
    /// UPDATE, such as the new code already being taken, is reported as an already-exists exception
    /// and the original error is discarded.
    /// </summary>
    protected static void ModifyModel(TaxCodeModel model)
    {
      model.Validate();
      if (model.Name != model.OriginalName)
      {
        try
        {
          Conn.Execute("UPDATE [TaxCodes] SET [Code] = '" + Conn.SQLStr(model.Name) + "' WHERE [Code] = '" + Conn.SQLStr(model.OriginalName) + "'");
        }
        catch
        {
          throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
        }
      }
      Recordset rs = new Recordset();
      // Looks up by the new Name, which after the rename above is the row's current code; if no
      // row matches, not-found is thrown.
      rs.Open("SELECT * FROM [TaxCodes] WHERE [Code] = '" + Conn.SQLStr(model.Name) + "'", Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic);
      if (rs.EOF)
      {
        rs.Close();
        throw new ESCRecordNotFoundException("Could not find TaxCode");
      }
      // WriteFields must sit between Edit and Update so the changed columns are written back as
      // one row update.
      rs.Edit();
      WriteFields(rs, model);
      rs.Update();
      rs.Close();
    }
    /// <summary>
    /// Performs no reference checks; Delete does those before calling this.
    /// </summary>
    protected static void DeleteModel(string Name)
    {
      Conn.Execute("DELETE FROM [TaxCodes] WHERE [Code] = '" + Conn.SQLStr(Name) + "'");
    }
    /// <summary>
    /// Reads only the seven listed columns, so each model has the name, description, flags, cost
    /// account and list ID but no item slots, no Items and no OriginalName; use Load for a full
    /// model.
    /// </summary>
    protected static List<TaxCodeModel> List(SQLControllerListCriteriaModel criteria)
    {
      StringBuilder query = new StringBuilder();
      List<string> fields = new List<string>();
      fields.Add("Code");
      fields.Add("Desc");
      fields.Add("Sales");
      fields.Add("CostAcct");
      fields.Add("ListID");
      fields.Add("Piggy");
      fields.Add("GSTPSTTax");
      query.Append(BuildListQuery("TaxCodes", criteria, fields));
      Recordset rs = new Recordset();
      List<TaxCodeModel> list = new List<TaxCodeModel>();
      rs.Open(query.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

      while (!rs.EOF)
      {
        TaxCodeModel model = new TaxCodeModel();
        model.Name = ReadString(rs, "Code");
        model.Description = ReadString(rs, "Desc");
        // Sales is stored as an integer and any nonzero value counts as true; WriteFields stores
        // true as -1.
        model.SalesTax = ReadInteger(rs, "Sales") != 0;
        model.CostAcct = ReadString(rs, "CostAcct");
        model.QBListID = ReadString(rs, "ListID");
        model.PiggyBacked = ReadBoolean(rs, "Piggy");
        model.GSTPSTTax = ReadBoolean(rs, "GSTPSTTax");
        list.Add(model);
        rs.MoveNext();
      }
      rs.Close();

      return list;
    }

    /// <summary>
    /// Fills every numbered slot field from its column but leaves Items untouched, so
    /// PostLoadProcess must run afterwards.
    /// </summary>
    private static void ReadFields(Recordset rs, TaxCodeModel model)
    {
      model.Name = ReadString(rs, "Code");
      // Records the stored code so that Modify and ModifyModel can tell whether the name has been
      // changed.
      model.OriginalName = model.Name;
      model.Description = ReadString(rs, "Desc");
      model.SalesTax = ReadInteger(rs, "Sales") != 0;
      model.Acct1 = ReadString(rs, "Acct1");
      model.TDesc1 = ReadString(rs, "TDesc1");
      // Rates are stored as doubles and cast to decimal. The item flags read below are also
      // doubles and are true when nonzero, so a stored 1 or -1 both read as true.
      model.Rate1 = (decimal)ReadDouble(rs, "Rate1");
      model.Vendor1 = ReadString(rs, "Vendor1");
      model.Acct2 = ReadString(rs, "Acct2");
      model.TDesc2 = ReadString(rs, "TDesc2");
      model.Rate2 = (decimal)ReadDouble(rs, "Rate2");
      model.Vendor2 = ReadString(rs, "Vendor2");
      model.Acct3 = ReadString(rs, "Acct3");
      model.TDesc3 = ReadString(rs, "TDesc3");
      model.Rate3 = (decimal)ReadDouble(rs, "Rate3");
      model.Vendor3 = ReadString(rs, "Vendor3");
      model.Acct4 = ReadString(rs, "Acct4");
      model.TDesc4 = ReadString(rs, "TDesc4");
      model.Rate4 = (decimal)ReadDouble(rs, "Rate4");
      model.Vendor4 = ReadString(rs, "Vendor4");
      model.Labor1 = ReadDouble(rs, "Labor1") != 0;
      model.Labor2 = ReadDouble(rs, "Labor2") != 0;
      model.Labor3 = ReadDouble(rs, "Labor3") != 0;
      model.Labor4 = ReadDouble(rs, "Labor4") != 0;
      model.Material1 = ReadDouble(rs, "Material1") != 0;
      model.Material2 = ReadDouble(rs, "Material2") != 0;
      model.Material3 = ReadDouble(rs, "Material3") != 0;
      model.Material4 = ReadDouble(rs, "Material4") != 0;
      model.Other1 = ReadDouble(rs, "Other1") != 0;
      model.Other2 = ReadDouble(rs, "Other2") != 0;
      model.Other3 = ReadDouble(rs, "Other3") != 0;
      model.Other4 = ReadDouble(rs, "Other4") != 0;
      model.ServAgr1 = ReadDouble(rs, "ServAgr1") != 0;
      model.ServAgr2 = ReadDouble(rs, "ServAgr2") != 0;
      model.ServAgr3 = ReadDouble(rs, "ServAgr3") != 0;
      model.ServAgr4 = ReadDouble(rs, "ServAgr4") != 0;
      model.CostAcct = ReadString(rs, "CostAcct");
      model.QBListID = ReadString(rs, "ListID");
      model.PiggyBacked = ReadBoolean(rs, "Piggy");
      model.Name1 = ReadString(rs, "Name1");
      model.Name2 = ReadString(rs, "Name2");
      model.Name3 = ReadString(rs, "Name3");
      model.Name4 = ReadString(rs, "Name4");
      model.Acct5 = ReadString(rs, "Acct5");
      model.Acct6 = ReadString(rs, "Acct6");
      model.TDesc5 = ReadString(rs, "TDesc5");
      model.TDesc6 = ReadString(rs, "TDesc6");
      model.Rate5 = (decimal)ReadDouble(rs, "Rate5");
      model.Rate6 = (decimal)ReadDouble(rs, "Rate6");
      model.Vendor5 = ReadString(rs, "Vendor5");
      model.Vendor6 = ReadString(rs, "Vendor6");
      model.Name5 = ReadString(rs, "Name5");
      model.Name6 = ReadString(rs, "Name6");
      model.Labor5 = ReadDouble(rs, "Labor5") != 0;
      model.Labor6 = ReadDouble(rs, "Labor6") != 0;
      model.Material5 = ReadDouble(rs, "Material5") != 0;
      model.Material6 = ReadDouble(rs, "Material6") != 0;
      model.Other5 = ReadDouble(rs, "Other5") != 0;
      model.Other6 = ReadDouble(rs, "Other6") != 0;
      model.ServAgr5 = ReadDouble(rs, "ServAgr5") != 0;
      model.ServAgr6 = ReadDouble(rs, "ServAgr6") != 0;
      model.GSTPSTTax = ReadBoolean(rs, "GSTPSTTax");

      // Marks the freshly read model as having no pending operation.
      model.OperationState = BaseModel.OperationStateEnum.None;
    }
    /// <summary>
    /// Writes every column of the row, including the numbered slots filled by PreprocessSave; it
    /// must be called between AddNew or Edit and Update.
    /// </summary>
    private static void WriteFields(Recordset rs, TaxCodeModel model)
    {
      Write(rs, "Code", model.Name);
      Write(rs, "Desc", model.Description);
      // True is written as -1 and false as 0; since ReadFields treats any nonzero value as true,
      // the value survives a save and reload.
      Write(rs, "Sales", model.SalesTax == false ? 0 : -1);
      Write(rs, "Acct1", model.Acct1);
      Write(rs, "TDesc1", model.TDesc1);
      Write(rs, "Rate1", (double)model.Rate1);
      Write(rs, "Vendor1", model.Vendor1);
      Write(rs, "Acct2", model.Acct2);
      Write(rs, "TDesc2", model.TDesc2);
      Write(rs, "Rate2", (double)model.Rate2);
      Write(rs, "Vendor2", model.Vendor2);
      Write(rs, "Acct3", model.Acct3);
      Write(rs, "TDesc3", model.TDesc3);
      Write(rs, "Rate3", (double)model.Rate3);
      Write(rs, "Vendor3", model.Vendor3);
      Write(rs, "Acct4", model.Acct4);
      Write(rs, "TDesc4", model.TDesc4);
      Write(rs, "Rate4", (double)model.Rate4);
      Write(rs, "Vendor4", model.Vendor4);
      // Item flags use 1 for true, unlike Sales, and are written as doubles to match how
      // ReadFields reads them.
      Write(rs, "Labor1", model.Labor1 == false ? 0d : 1d);
      Write(rs, "Labor2", model.Labor2 == false ? 0d : 1d);
      Write(rs, "Labor3", model.Labor3 == false ? 0d : 1d);
      Write(rs, "Labor4", model.Labor4 == false ? 0d : 1d);
      Write(rs, "Material1", model.Material1 == false ? 0d : 1d);
      Write(rs, "Material2", model.Material2 == false ? 0d : 1d);
      Write(rs, "Material3", model.Material3 == false ? 0d : 1d);
      Write(rs, "Material4", model.Material4 == false ? 0d : 1d);
      Write(rs, "Other1", model.Other1 == false ? 0d : 1d);
      Write(rs, "Other2", model.Other2 == false ? 0d : 1d);
      Write(rs, "Other3", model.Other3 == false ? 0d : 1d);
      Write(rs, "Other4", model.Other4 == false ? 0d : 1d);
      Write(rs, "ServAgr1", model.ServAgr1 == false ? 0d : 1d);
      Write(rs, "ServAgr2", model.ServAgr2 == false ? 0d : 1d);
      Write(rs, "ServAgr3", model.ServAgr3 == false ? 0d : 1d);
      Write(rs, "ServAgr4", model.ServAgr4 == false ? 0d : 1d);
      Write(rs, "CostAcct", model.CostAcct);
      Write(rs, "ListID", model.QBListID);
      // Piggy and GSTPSTTax are written as booleans and read back with ReadBoolean, unlike the
      // numeric flag columns.
      Write(rs, "Piggy", model.PiggyBacked);
      Write(rs, "Name1", model.Name1);
      Write(rs, "Name2", model.Name2);
      Write(rs, "Name3", model.Name3);
      Write(rs, "Name4", model.Name4);
      Write(rs, "Acct5", model.Acct5);
      Write(rs, "Acct6", model.Acct6);
      Write(rs, "TDesc5", model.TDesc5);
      Write(rs, "TDesc6", model.TDesc6);
      Write(rs, "Rate5", (double)model.Rate5);
      Write(rs, "Rate6", (double)model.Rate6);
      Write(rs, "Vendor5", model.Vendor5);
      Write(rs, "Vendor6", model.Vendor6);
      Write(rs, "Name5", model.Name5);
      Write(rs, "Name6", model.Name6);
      Write(rs, "Labor5", model.Labor5 == false ? 0d : 1d);
      Write(rs, "Labor6", model.Labor6 == false ? 0d : 1d);
      Write(rs, "Material5", model.Material5 == false ? 0d : 1d);
      Write(rs, "Material6", model.Material6 == false ? 0d : 1d);
      Write(rs, "Other5", model.Other5 == false ? 0d : 1d);
      Write(rs, "Other6", model.Other6 == false ? 0d : 1d);
      Write(rs, "ServAgr5", model.ServAgr5 == false ? 0d : 1d);
      Write(rs, "ServAgr6", model.ServAgr6 == false ? 0d : 1d);
      Write(rs, "GSTPSTTax", model.GSTPSTTax);

      // The state is reset here, before the caller's rs.Update, so it is already None even if
      // Update then throws.
      model.OperationState = BaseModel.OperationStateEnum.None;
    }
    #endregion

  }
}
