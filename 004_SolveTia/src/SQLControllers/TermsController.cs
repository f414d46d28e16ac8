/*
 * Reads and writes rows of the Terms table through ADO recordsets on the Conn connection. Lookups
 * by name, by TermID and the sorted list each turn a row into a TermsModel using the same
 * column-to-property mapping. Add and Modify write one back through WriteFields on an updatable
 * recordset. Delete refuses to remove a term while any customer, vendor, sales, purchase order or
 * ledger row still refers to it, and throws ESCForeignKeyException instead.
 */
using System;
using System.Collections.Generic;
using ADODB;
using System.Windows;
using SolveTia.Exceptions;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
  public class TermsController : SQLControllerBase
  {
    /// <summary>
    /// Finds the term by its display name in the Term column. When no row matches, the recordset is
    /// closed before ESCRecordNotFoundException is thrown. If several rows share the name, only the
    /// first is read.
    /// </summary>
    public static TermsModel LoadByName(string Name)
    {
      TermsModel ret = new TermsModel();
      Recordset rs = new Recordset();
      rs.Open("SELECT * FROM Terms WHERE Term = '" + Conn.SQLStr(Name) + "'", Conn);
      if (rs.EOF)
      {
        rs.Close();
        throw new ESCRecordNotFoundException("The specified term does not exist.");
      }

      ReadFields(rs, ret);
      rs.Close();

      return ret;
    }

    /// <summary>
    /// Same lookup as LoadByName, but keyed on the TermID column.
    /// </summary>
    public static TermsModel Load(string ID)
    {
      TermsModel ret = new TermsModel();
      Recordset rs = new Recordset();
      rs.Open("SELECT * FROM Terms WHERE TermID = '" + Conn.SQLStr(ID) + "'", Conn);
      if (rs.EOF)
      {
        rs.Close();
        throw new ESCRecordNotFoundException("The specified term does not exist.");
      }

      ReadFields(rs, ret);
      rs.Close();

      return ret;
    }

    /// <summary>
    /// The code expects numeric columns as boxed doubles, and C# can only unbox to the exact stored
    /// type, so each is unboxed as double first and then converted. A column holding another type,
    /// or DBNull, throws InvalidCastException. The int conversion truncates toward zero, so a
    /// stored 30.9 becomes 30, and Type is cast to TermsModel.TypeEnum without any range check.
    /// </summary>
    private static void ReadFields(Recordset rs, TermsModel model)
    {
      model.TermID = (string)rs.Fields["TermID"].Value;
      model.Name = (string)rs.Fields["Term"].Value;
      model.Type = (TermsModel.TypeEnum)(int)(double)rs.Fields["Type"].Value;
      model.NetDueDays = (int)(double)rs.Fields["NetDue"].Value;
      model.NetDueDayOfMonth = (int)(double)rs.Fields["PaidWithin"].Value;
      model.NextMonthDay = (int)(double)rs.Fields["NetDueDay"].Value;
      model.DiscountPaidByDay = (int)(double)rs.Fields["NxtMoDay"].Value;
      model.PaidWithinDiscount = (int)(double)rs.Fields["DiscDay"].Value;
      model.Discount = (decimal)(double)rs.Fields["Discount"].Value;
    }

    /// <summary>
    /// Returns every term ordered by name, or an empty list when the table is empty. Each row is
    /// mapped with the same columns and casts as ReadFields.
    /// </summary>
    public static List<TermsModel> List()
    {
      List<TermsModel> ret = new List<TermsModel>();
      Recordset rs = new Recordset();
      rs.Open("SELECT * FROM Terms ORDER BY Term", Conn);
      while (!rs.EOF)
      {
        TermsModel item = new TermsModel();
        item.TermID = (string)rs.Fields["TermID"].Value;
        item.Name = (string)rs.Fields["Term"].Value;
        item.Type = (TermsModel.TypeEnum)(int)(double)rs.Fields["Type"].Value;
        item.NetDueDays = (int)(double)rs.Fields["NetDue"].Value;
        item.NetDueDayOfMonth = (int)(double)rs.Fields["PaidWithin"].Value;
        item.NextMonthDay = (int)(double)rs.Fields["NetDueDay"].Value;
        item.DiscountPaidByDay = (int)(double)rs.Fields["NxtMoDay"].Value;
        item.PaidWithinDiscount = (int)(double)rs.Fields["DiscDay"].Value;
        item.Discount = (decimal)(double)rs.Fields["Discount"].Value;
        ret.Add(item);

        // MoveNext must follow each read, or the loop never reaches EOF.
        rs.MoveNext();
      }
      rs.Close();

      return ret;
    }

    /// <summary>
    /// Uniqueness is checked by name. Opening the rows with that Term value on a static cursor with
    /// optimistic locking gives an updatable recordset, so the new row is appended with AddNew and
    /// committed by Update. TermID is written exactly as the model carries it.
    /// </summary>
    public static void Add(TermsModel model)
    {
      Recordset rs = new Recordset();
      rs.Open("SELECT * FROM Terms WHERE Term = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);

      if (!rs.EOF)
      {
        rs.Close();
        throw new ESCRecordAlreadyExistsException("The term '" + model.Name + "' already exists.");
      }

      rs.AddNew();
      WriteFields(rs, model);
      rs.Update();
      rs.Close();
    }

    /// <summary>
    /// Locates the row by TermID rather than by name, so the name can change. Every column is then
    /// overwritten from the model.
    /// </summary>
    public static void Modify(TermsModel model)
    {
      Recordset rs = new Recordset();
      rs.Open("SELECT * FROM Terms WHERE TermID = '" + Conn.SQLStr(model.TermID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);

      if (rs.EOF)
      {
        rs.Close();
        throw new ESCRecordAlreadyExistsException("The term '" + model.Name + "' already exists.");
      }

      rs.Edit();
      WriteFields(rs, model);
      rs.Update();
      rs.Close();
    }

    /// <summary>
    /// The term's name is read first because Customer, Vendor, Sales and PO refer to terms by name,
    /// while FinLedger refers to them by TermID. The first table with a match stops the delete with
    /// ESCForeignKeyException. The DELETE runs only when all five checks find nothing.
    /// </summary>
    public static void Delete(string ID)
    {
      String term;

      Recordset rs = new Recordset();
      rs.Open("SELECT [Term] FROM Terms WHERE TermID = '" + Conn.SQLStr(ID) + "'", Conn);
      if (rs.EOF)
      {
        rs.Close();
        throw new ESCRecordNotFoundException("Could not find term");
      }
      term = (string)rs.Fields["Term"].Value;
      // The same Recordset object is closed and reopened for each check, and every throw closes it
      // first.
      rs.Close();

      rs.Open("SELECT * FROM Customer WHERE Terms = '" + Conn.SQLStr(term) + "'", Conn);
      if (!rs.EOF)
      {
        rs.Close();
        throw new ESCForeignKeyException("The term is being used");
      }
      rs.Close();

      rs.Open("SELECT * FROM Vendor WHERE Terms = '" + Conn.SQLStr(term) + "'", Conn);
      if (!rs.EOF)
      {
        rs.Close();
        throw new ESCForeignKeyException("The term is being used");
      }
      rs.Close();

      rs.Open("SELECT * FROM Sales WHERE SlTerms = '" + Conn.SQLStr(term) + "'", Conn);
      if (!rs.EOF)
      {
        rs.Close();
        throw new ESCForeignKeyException("The term is being used");
      }
      rs.Close();

      rs.Open("SELECT * FROM [PO] WHERE Terms = '" + Conn.SQLStr(term) + "'", Conn);
      if (!rs.EOF)
      {
        rs.Close();
        throw new ESCForeignKeyException("The term is being used");
      }
      rs.Close();

      rs.Open("SELECT * FROM FinLedger WHERE TermID = '" + Conn.SQLStr(ID) + "'", Conn);
      if (!rs.EOF)
      {
        rs.Close();
        throw new ESCForeignKeyException("The term is being used");
      }
      rs.Close();

      Conn.Execute("DELETE FROM Terms WHERE TermID = '" + Conn.SQLStr(ID) + "'");
    }

    /// <summary>
    /// Mirrors ReadFields column for column. Type goes back as its int value and Discount as a
    /// double.
    /// </summary>
    private static void WriteFields(Recordset rs, TermsModel model)
    {
      rs.Fields["TermID"].Value = model.TermID;
      rs.Fields["Term"].Value = model.Name;
      rs.Fields["Type"].Value = (int)model.Type;
      rs.Fields["NetDue"].Value = model.NetDueDays;
      rs.Fields["PaidWithin"].Value = model.NetDueDayOfMonth;
      rs.Fields["NetDueDay"].Value = model.NextMonthDay;
      rs.Fields["NxtMoDay"].Value = model.DiscountPaidByDay;
      rs.Fields["DiscDay"].Value = model.PaidWithinDiscount;
      rs.Fields["Discount"].Value = (double)model.Discount;
    }
  }
}
