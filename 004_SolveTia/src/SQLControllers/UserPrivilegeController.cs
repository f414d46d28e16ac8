/*
 * Stores user privileges as rows of the UserLed table, each keyed by a user name and a privilege
 * name. It also answers whether the logged-on user holds a given privilege. The public methods
 * pass straight through to protected ...Model methods that query and update rows on the Conn
 * connection. ReadFields keeps the loaded key pair in OriginalUser and OriginalPrivilege, so
 * ModifyModel can move a row to a new key before rewriting it.
 */
using System;
using System.Collections.Generic;
using System.Text;
using ADODB;
using System.Windows;
using SolveTia.Models;
using SolveTia.Exceptions;

namespace SolveTia.SQLControllers
{
  public class UserPrivilegeController : SQLControllerBase
  {
    public static UserPrivilegeModel Load(string User, string Privilege)
    {
      return LoadModel(User, Privilege);
    }

    public static void Add(UserPrivilegeModel model)
    {
      AddModel(model);
    }

    public static void Modify(UserPrivilegeModel model)
    {
      ModifyModel(model);
    }

    public static void Delete(string User, string Privilege)
    {
      DeleteModel(User, Privilege);
    }

    /// <summary>
    /// Returns one user's privileges sorted by privilege name. The user is passed as ValueLBound of
    /// a filter, which BuildListQuery turns into query text.
    /// </summary>
    public static List<UserPrivilegeModel> List(string User)
    {
      SQLControllerListCriteriaModel Criteria = new SQLControllerListCriteriaModel();
      Criteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.UserPrivilege_User, ValueLBound = User });
      Criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.UserPrivilege_Privilege });
      return List(Criteria);
    }

    /// <summary>
    /// The admin check is case-insensitive through ToUpper, so 'admin' or 'Admin' passes every
    /// privilege except 'Enable Maps' without a query. 'Enable Maps', and any other user, fall
    /// through to a lookup of the exact pair. The loaded item is unused: a found row gives true,
    /// ESCRecordNotFoundException becomes false, and any other exception propagates.
    /// </summary>
    public static bool Validate(string Privilege)
    {
      try
      {
        //if admin is the logged in user, they get all privileges, except enable maps
        if (ESCBase.ESCBase.LogonName.ToUpper().Equals("ADMIN") && !Privilege.Equals("Enable Maps"))
        {
          return true;
        }
        UserPrivilegeModel item = UserPrivilegeController.Load(ESCBase.ESCBase.LogonName, Privilege);
        return true;
      }
      catch (ESCRecordNotFoundException)
      {
        return false;
      }
    }

    #region Transaction Methods
    /// <summary>
    /// Both parts of the key must match, otherwise ESCRecordNotFoundException is thrown.
    /// </summary>
    protected static UserPrivilegeModel LoadModel(string User, string Privilege)
    {
      UserPrivilegeModel model = new UserPrivilegeModel();

      Recordset rs = new Recordset();
      rs.Open("SELECT * FROM [UserLed] WHERE [User] = '" + Conn.SQLStr(User) + "' AND [Privilege] = '" + Conn.SQLStr(Privilege) + "'", Conn);
      if (rs.EOF)
      {
        rs.Close();
        throw new ESCRecordNotFoundException("Could not find UserPrivilege");
      }

      ReadFields(rs, model);
      rs.Close();

      return model;
    }

    /// <summary>
    /// Validation comes first. If the pair already exists, ESCRecordAlreadyExistsException is
    /// thrown; otherwise the row is appended through the static, optimistically locked recordset.
    /// </summary>
    protected static void AddModel(UserPrivilegeModel model)
    {
      model.Validate();

      Recordset rs = new Recordset();
      rs.Open("SELECT * FROM [UserLed] WHERE [User] = '" + Conn.SQLStr(model.User) + "' AND [Privilege] = '" + Conn.SQLStr(model.Privilege) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);

      if (!rs.EOF)
      {
        rs.Close();
        throw new ESCRecordAlreadyExistsException("UserPrivilege already exists");
      }

      rs.AddNew();
      WriteFields(rs, model);
      rs.Update();
      rs.Close();
    }

    /// <summary>
    /// When either key part changed, one UPDATE moves the row from the original pair to the new
    /// one, and any failure is reported as ESCRecordAlreadyExistsException. The row is then
    /// reopened by the new pair, so changing ('bob','Reports') to ('bob','Invoices') rewrites the
    /// row first found under 'Reports'.
    /// </summary>
    protected static void ModifyModel(UserPrivilegeModel model)
    {
      model.Validate();

      if (model.User != model.OriginalUser || model.Privilege != model.OriginalPrivilege)
      {
        try
        {
          Conn.Execute("UPDATE [UserLed] SET [User] = '" + Conn.SQLStr(model.User) + "', [Privilege] = '" + Conn.SQLStr(model.Privilege) + "' WHERE [User] = '" + Conn.SQLStr(model.OriginalUser) + "' AND [Privilege] = '" + Conn.SQLStr(model.OriginalPrivilege) + "'");
        }
        catch (Exception)
        {
          throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
        }
      }
      Recordset rs = new Recordset();
      rs.Open("SELECT * FROM [UserLed] WHERE [User] = '" + Conn.SQLStr(model.User) + "' AND [Privilege] = '" + Conn.SQLStr(model.Privilege) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);

      if (rs.EOF)
      {
        rs.Close();
        throw new ESCRecordNotFoundException("Could not find UserPrivilege");
      }

      rs.Edit();
      WriteFields(rs, model);
      rs.Update();
      rs.Close();
    }

    protected static void DeleteModel(string User, string Privilege)
    {
      Conn.Execute("DELETE FROM [UserLed] WHERE [User] = '" + Conn.SQLStr(User) + "' AND [Privilege] = '" + Conn.SQLStr(Privilege) + "'");
    }
    #endregion

    /// <summary>
    /// Reads only User and Privilege. OriginalUser, OriginalPrivilege and OperationState are not
    /// set on these items.
    /// </summary>
    public static List<UserPrivilegeModel> List(SQLControllerListCriteriaModel criteria)
    {
      StringBuilder sql = new StringBuilder();
      List<string> columns = new List<string>();

      columns.Add("User");
      columns.Add("Privilege");

      sql.Append(BuildListQuery("UserLed", criteria, columns));

      Recordset rs = new Recordset();
      List<UserPrivilegeModel> ret = new List<UserPrivilegeModel>();

      rs.Open(sql.ToString(), Conn);
      while (!rs.EOF)
      {
        UserPrivilegeModel item = new UserPrivilegeModel();

        item.User = ReadString(rs, "User");
        item.Privilege = ReadString(rs, "Privilege");

        ret.Add(item);

        rs.MoveNext();
      }
      rs.Close();

      return ret;
    }

    #region Utility Methods (Private)
    /// <summary>
    /// Recording the key pair as loaded lets ModifyModel find the row after either part is edited.
    /// </summary>
    private static void ReadFields(Recordset rs, UserPrivilegeModel model)
    {
      model.User = ReadString(rs, "User");
      model.OriginalUser = model.User;
      model.Privilege = ReadString(rs, "Privilege");
      model.OriginalPrivilege = model.Privilege;
      model.OperationState = BaseModel.OperationStateEnum.None;
    }

    private static void WriteFields(Recordset rs, UserPrivilegeModel model)
    {
      Write(rs, "User", model.User);
      Write(rs, "Privilege", model.Privilege);
      model.OperationState = BaseModel.OperationStateEnum.None; // Reasign the OperationState to None once we have played the modifications to the in-memory model
    }
    #endregion
  }
}
