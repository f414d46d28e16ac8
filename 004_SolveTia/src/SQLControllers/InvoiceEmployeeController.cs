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
  /// Provides controller services for the InvoiceEmployee model.
  /// </summary>
  public class InvoiceEmployeeController : SQLControllerBase
  {

    #region ===================================================================PUBLIC

    /// <summary>
    /// Loads an instance of the InvoiceEmployee model defined by the key.
    /// </summary>
    /// <param name="Invoice">Invoice key identifier</param>
    /// <param name="Counter">Counter key identifier</param>
    public static InvoiceEmployeeModel Load(string Invoice, string Counter)
    {
      // Throws ESCRecordNotFoundException when no line matches both keys.
      return LoadModel(Invoice, Counter);
    }

    /// <summary>
    /// Adds the provided model instance to the database.
    /// </summary>
    /// <param name="model">Model instance.</param>
    public static void Add(InvoiceEmployeeModel model)
    {
      // Throws ESCRecordAlreadyExistsException when a line with the same invoice and counter
      // already exists.
      AddModel(model);
    }

    /// <summary>
    /// Updates the specified model instance in the database.
    /// </summary>
    /// <param name="model">Model instance.</param>
    public static void Modify(InvoiceEmployeeModel model)
    {
      // The model's Original key values must hold the key it was loaded under, so that a changed
      // invoice or counter is treated as a rename.
      ModifyModel(model);
    }

    /// <summary>
    /// Deletes the InvoiceEmployee defined by the key from the database.
    /// </summary>
    /// <param name="Invoice">Invoice key identifier</param>
    /// <param name="Counter">Counter key identifier</param>
    public static void Delete(string Invoice, string Counter)
    {
      // Deleting a key that has no row raises no error here; the statement simply affects nothing.
      DeleteModel(Invoice, Counter);
    }

    /// <summary>
    /// Returns a list of InvoiceEmployee models based on a pre-defined set of criteria.
    /// </summary>
    /// <param name="Invoice">Invoice key identifier</param>
    /// <returns>List of items.</returns>
    public static List<InvoiceEmployeeModel> List(string Invoice)
    {
      // Selects every line of one invoice, ordered by its counter.
      SQLControllerListCriteriaModel criteria = new SQLControllerListCriteriaModel();
      // Only the lower bound is set, with the invoice as its value; how that becomes a WHERE
      // clause is decided by the criteria query builder.
      criteria.Filter.Add(new SQLControllerListFilterField()
                          {
                            Field         = BaseModel.SchemaValueEnum.InvoiceEmployee_Invoice,
                            ValueLBound = Invoice
                          });
      criteria.Sort.Add(new SQLControllerListSortField() { Field = BaseModel.SchemaValueEnum.InvoiceEmployee_Counter });
      return List(criteria);
    }

    #endregion ================================================================PUBLIC
    #region ===================================================================PROTECTED

    /// <summary>
    /// Core implementation method that loads an instance of the InvoiceEmployee model defined by the key.
    /// </summary>
    /// <param name="Invoice">Invoice key identifier</param>
    /// <param name="Counter">Counter key identifier</param>
    protected static InvoiceEmployeeModel LoadModel(string Invoice, string Counter)
    {
      InvoiceEmployeeModel model = new InvoiceEmployeeModel();

      Recordset rs = new Recordset();
      // Reads from the view rather than the SalesEmp table because the view also supplies
      // EmployeeName, which ReadFields expects.
      rs.Open("SELECT * FROM [ViewTableSalesEmp] WHERE [Invoice] = '" + Conn.SQLStr(Invoice) + "' AND [Count] = '" + Conn.SQLStr(Counter) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

      // EOF right after opening means no row matched; the recordset is closed before throwing so
      // it is not left open.
      if (rs.EOF)
      {
        rs.Close();
        throw new ESCRecordNotFoundException("Could not find InvoiceEmployee");
      }

      ReadFields(rs, model);
      rs.Close();

      return model;
    }

    /// <summary>
    /// Core implementation method that adds the provided model instance to the database.
    /// </summary>
    /// <param name="model">Model instance.</param>
    protected static void AddModel(InvoiceEmployeeModel model)
    {
      // Validation runs before any database access, so an invalid model never causes a read or a
      // write.
      model.Validate();

      Recordset rs = new Recordset();
      // An optimistic, static cursor is needed here because the same recordset that checks for a
      // duplicate is then used for AddNew.
      rs.Open("SELECT * FROM [SalesEmp] WHERE [Invoice] = '" + Conn.SQLStr(model.Invoice) + "' AND [Count] = '" + Conn.SQLStr(model.Counter) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);

      // Any existing row with this invoice and counter makes the add fail instead of inserting a
      // duplicate key.
      if (!rs.EOF)
      {
        rs.Close();
        throw new ESCRecordAlreadyExistsException("InvoiceEmployee already exists");
      }

      // Writes go to the SalesEmp table, not the view, so EmployeeName is never stored by this
      // controller.
      rs.AddNew();
      WriteFields(rs, model);
      rs.Update();
      rs.Close();
    }

    /// <summary>
    /// Core implementation method that updates the specified model instance in the database.
    /// </summary>
    /// <param name="model">Model instance.</param>
    protected static void ModifyModel(InvoiceEmployeeModel model)
    {
      model.Validate();

      // A rename is detected by comparing against the key captured in ReadFields; a model that was
      // never loaded must have its Original values set by the caller.
      if (model.Invoice != model.OriginalInvoice || model.Counter != model.OriginalCounter)
      {
        try
        {
          // The key is changed first so that the row can then be found under the new key and the
          // remaining fields written to it.
          Conn.Execute("UPDATE [SalesEmp] SET [Invoice] = '" + Conn.SQLStr(model.Invoice) + "', [Count] = '" + Conn.SQLStr(model.Counter) + "' WHERE [Invoice] = '" + Conn.SQLStr(model.OriginalInvoice) + "' AND [Count] = '" + Conn.SQLStr(model.OriginalCounter) + "'");
        }
        catch (Exception)
        {
          // Any failure of the rename is reported as an already-existing key, whatever its actual
          // cause, and no other field is written.
          throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
        }
      }

      Recordset rs = new Recordset();
      // This lookup uses the new key, so it finds the row only after the rename above has
      // succeeded.
      rs.Open("SELECT * FROM [SalesEmp] WHERE [Invoice] = '" + Conn.SQLStr(model.Invoice) + "' AND [Count] = '" + Conn.SQLStr(model.Counter) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);

      // EOF here means the original row did not exist, or the key given for an unchanged line
      // matches nothing.
      if (rs.EOF)
      {
        rs.Close();
        throw new ESCRecordNotFoundException("Could not find InvoiceEmployee");
      }

      rs.Edit();
      WriteFields(rs, model);
      rs.Update();
      rs.Close();
    }

    /// <summary>
    /// Core implementation method that deletes the InvoiceEmployee defined by the key from the database.
    /// </summary>
    /// <param name="Invoice">Invoice key identifier</param>
    /// <param name="Counter">Counter key identifier</param>
    protected static void DeleteModel(string Invoice, string Counter)
    {
      Conn.Execute("DELETE FROM [SalesEmp] WHERE [Invoice] = '" + Conn.SQLStr(Invoice) + "' AND [Count] = '" + Conn.SQLStr(Counter) + "'");
}

    #endregion ================================================================PROTECTED
    #region ===================================================================INTERNAL

    /// <summary>
    /// Returns a list of InvoiceEmployee models based on a set of criteria.
    /// </summary>
    /// <param name="criteria">List criteria model</param>
    /// <returns>List of model instances.</returns>
    public static List<InvoiceEmployeeModel> List(SQLControllerListCriteriaModel criteria)
    {
      StringBuilder sql = new StringBuilder();
      // Column names the criteria are allowed to filter or sort on; EmployeeName is included
      // because listing reads from the view.
      List<string>  validFields = new List<string>();
      validFields.Add("Invoice");
      validFields.Add("Count");
      validFields.Add("Credit");
      validFields.Add("Emp");
      validFields.Add("RegHr");
      validFields.Add("OTHr");
      validFields.Add("LabAmt");
      validFields.Add("Overhead");
      validFields.Add("Dispatch");
      validFields.Add("EmployeeName");

      sql.Append(BuildListQuery("ViewTableSalesEmp", criteria, validFields));

      Recordset                  rs = new Recordset();
      List<InvoiceEmployeeModel> list = new List<InvoiceEmployeeModel>();
      rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

      while (!rs.EOF)
      {
        InvoiceEmployeeModel item = new InvoiceEmployeeModel();
        item.Invoice              = ReadString(rs, "Invoice");
        item.Counter              = ReadString(rs, "Count");
        // Numeric columns are read as double and converted to decimal; a value outside the decimal
        // range would throw OverflowException.
        item.CreditPercent        = (decimal)ReadDouble(rs, "Credit");
        item.EmpNo                = ReadString(rs, "Emp");
        item.RegularHours         = (decimal)ReadDouble(rs, "RegHr");
        item.OvertimeHours        = (decimal)ReadDouble(rs, "OTHr");
        item.LaborAmount          = (decimal)ReadDouble(rs, "LabAmt");
        item.Overhead             = (decimal)ReadDouble(rs, "Overhead");
        item.Dispatch             = ReadString(rs, "Dispatch");
        item.EmployeeName         = ReadString(rs, "EmployeeName");

        list.Add(item);
        rs.MoveNext();
      }

      rs.Close();

      return list;
    }

    #endregion ================================================================INTERNAL
    #region ===================================================================PRIVATE

    /// <summary>
    /// Reads field values from the Recordset instance and populates the InvoiceEmployee model.
    /// </summary>
    /// <param name="rs">Recordset instance.</param>
    /// <param name="model">InvoiceEmployee model instance.</param>
    private static void ReadFields(Recordset rs, InvoiceEmployeeModel model)
    {
      model.Invoice              = ReadString(rs, "Invoice");
      // Recording the loaded key lets ModifyModel detect a later change to Invoice or Counter.
      model.OriginalInvoice      = model.Invoice;
      model.Counter              = ReadString(rs, "Count");
      model.OriginalCounter      = model.Counter;
      model.CreditPercent        = (decimal)ReadDouble(rs, "Credit");
      model.EmpNo                = ReadString(rs, "Emp");
      model.RegularHours         = (decimal)ReadDouble(rs, "RegHr");
      model.OvertimeHours        = (decimal)ReadDouble(rs, "OTHr");
      model.LaborAmount          = (decimal)ReadDouble(rs, "LabAmt");
      model.Overhead             = (decimal)ReadDouble(rs, "Overhead");
      model.Dispatch             = ReadString(rs, "Dispatch");
      model.EmployeeName         = ReadString(rs, "EmployeeName");
      // Marks the freshly loaded model as having no pending operation.
      model.OperationState       = Models.BaseModel.OperationStateEnum.None;
    }

    /// <summary>
    /// Writes field values to the Recordset instance from the InvoiceEmployee model.
    /// </summary>
    /// <param name="rs">Recordset instance.</param>
    /// <param name="model">InvoiceEmployee model instance.</param>
    private static void WriteFields(Recordset rs, InvoiceEmployeeModel model)
    {
      Write(rs, "Invoice", model.Invoice);
      Write(rs, "Count", model.Counter);
      // Decimals are stored as double, so values such as 0.1 may not read back exactly.
      Write(rs, "Credit", (double)model.CreditPercent);
      Write(rs, "Emp", model.EmpNo);
      Write(rs, "RegHr", (double)model.RegularHours);
      Write(rs, "OTHr", (double)model.OvertimeHours);
      Write(rs, "LabAmt", (double)model.LaborAmount);
      Write(rs, "Overhead", (double)model.Overhead);
      Write(rs, "Dispatch", model.Dispatch);
      // The state is reset before the caller runs rs.Update, so it reads None even if that update
      // later fails.
      model.OperationState = Models.BaseModel.OperationStateEnum.None;
    }

    #endregion ================================================================PRIVATE
  }
}
