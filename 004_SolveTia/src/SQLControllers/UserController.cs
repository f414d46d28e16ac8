/*
 * Maintains user accounts in the Users table together with their privilege rows, which it reads
 * and writes through UserPrivilegeController. The public Load, Add, Modify and Delete methods
 * handle the user row through a protected ...Model method and then walk the user's privilege list.
 * Each privilege carries an OperationState that tells Modify whether to add, update or remove it.
 * The user name is the key: ReadFields records it as OriginalUser, so ModifyModel can detect and
 * carry out a rename before rewriting the other columns.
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
  public class UserController : SQLControllerBase
  {
    /// <summary>
    /// Privileges are fetched by a second query on the user name, sorted by privilege. A missing
    /// user throws from LoadModel before that query runs.
    /// </summary>
    public static UserModel Load(string User)
    {
      UserModel ret = LoadModel(User);

      ret.Privileges = UserPrivilegeController.List(User);

      return ret;
    }

    /// <summary>
    /// The user row is inserted before any privilege. Entries marked Delete are skipped, and the
    /// rest are stamped with the user's name before being stored.
    /// </summary>
    public static void Add(UserModel model)
    {
      AddModel(model);

      foreach (UserPrivilegeModel item in model.Privileges)
      {
        if (item.OperationState != BaseModel.OperationStateEnum.Delete)
        {
          item.User = model.User;
          UserPrivilegeController.Add(item);
        }
      }
    }

    /// <summary>
    /// The user row, including any rename, is written first, so every privilege is stamped with the
    /// current name. Each privilege is applied according to its OperationState, and None causes no
    /// database call.
    /// </summary>
    public static void Modify(UserModel model)
    {
      ModifyModel(model);

      foreach (UserPrivilegeModel item in model.Privileges)
      {
        item.User = model.User;
        switch (item.OperationState)
        {
          case BaseModel.OperationStateEnum.Add:
            UserPrivilegeController.Add(item);
            break;
          case BaseModel.OperationStateEnum.Modify:
            UserPrivilegeController.Modify(item);
            break;
          case BaseModel.OperationStateEnum.Delete:
            // Deletion uses the original key values, because User was just overwritten and
            // Privilege may have been edited.
            UserPrivilegeController.Delete(item.OriginalUser, item.OriginalPrivilege);
            break;
        }
        ///4/8/2017 - reset the OperationState of the item.  It was showing in the delete state if the user attempted to 
        ///modify the user again with the same data
        item.OperationState = BaseModel.OperationStateEnum.None;
      }
    }

    /// <summary>
    /// Privilege rows are removed before the user row. Because the model is re-read from the
    /// database, the list reflects stored rows rather than any in-memory edits.
    /// </summary>
    public static void Delete(string User)
    {
      //Loads the model to handle the deleting of the transaction lines
      UserModel model = Load(User);

      //Only delete the privileges not added
      foreach (UserPrivilegeModel item in model.Privileges)
      {
        if (item.OperationState != BaseModel.OperationStateEnum.Add)
        {
          UserPrivilegeController.Delete(item.User, item.Privilege);
        }
      }

      DeleteModel(User);
    }

    /// <summary>
    /// Lists all users sorted by name, with no filter.
    /// </summary>
    public static List<UserModel> List()
    {
      SQLControllerListCriteriaModel Criteria = new SQLControllerListCriteriaModel();
      Criteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.User_User });
      return List(Criteria);
    }

    #region Transaction Methods
    protected static UserModel LoadModel(string User)
    {
      UserModel model = new UserModel();

      Recordset rs = new Recordset();
      rs.Open("SELECT * FROM [Users] WHERE [User] = '" + Conn.SQLStr(User) + "'", Conn);
      if (rs.EOF)
      {
        rs.Close();
        throw new ESCRecordNotFoundException("Could not find User");
      }

      ReadFields(rs, model);
      rs.Close();

      return model;
    }

    /// <summary>
    /// Validate runs before any database access. A name already present throws
    /// ESCRecordAlreadyExistsException and adds nothing.
    /// </summary>
    protected static void AddModel(UserModel model)
    {
      model.Validate();

      Recordset rs = new Recordset();
      rs.Open("SELECT * FROM [Users] WHERE [User] = '" + Conn.SQLStr(model.User) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);

      if (!rs.EOF)
      {
        rs.Close();
        throw new ESCRecordAlreadyExistsException("User already exists");
      }

      rs.AddNew();
      WriteFields(rs, model);
      rs.Update();
      rs.Close();
    }

    /// <summary>
    /// A rename is done first, with a direct UPDATE keyed on OriginalUser, and any failure there is
    /// reported as ESCRecordAlreadyExistsException. The row is then reopened under the new name and
    /// every column is rewritten. For a model renamed from 'bob' to 'rob', the UPDATE moves the key
    /// and the second query finds 'rob'.
    /// </summary>
    protected static void ModifyModel(UserModel model)
    {
      model.Validate();

      if (model.User != model.OriginalUser)
      {
        try
        {
          Conn.Execute("UPDATE [Users] SET [User] = '" + Conn.SQLStr(model.User) + "' WHERE [User] = '" + Conn.SQLStr(model.OriginalUser) + "'");
        }
        catch (Exception)
        {
          throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
        }
      }
      Recordset rs = new Recordset();
      rs.Open("SELECT * FROM [Users] WHERE [User] = '" + Conn.SQLStr(model.User) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);

      if (rs.EOF)
      {
        rs.Close();
        throw new ESCRecordNotFoundException("Could not find User");
      }

      rs.Edit();
      WriteFields(rs, model);
      rs.Update();
      rs.Close();
    }

    protected static void DeleteModel(string User)
    {
      Conn.Execute("DELETE FROM [Users] WHERE [User] = '" + Conn.SQLStr(User) + "'");
    }
    #endregion

    /// <summary>
    /// Only the five listed columns are requested, and BuildListQuery combines the table name,
    /// criteria and column list into the query text. Unlike ReadFields, this loop sets neither
    /// OriginalUser nor OperationState on the items.
    /// </summary>
    public static List<UserModel> List(SQLControllerListCriteriaModel criteria)
    {
      StringBuilder sql = new StringBuilder();
      List<string> columns = new List<string>();

      columns.Add("User");
      columns.Add("Password");
      columns.Add("TechID");
      columns.Add("DeviceID");
      columns.Add("UNCName");

      sql.Append(BuildListQuery("Users", criteria, columns));

      Recordset rs = new Recordset();
      List<UserModel> ret = new List<UserModel>();

      rs.Open(sql.ToString(), Conn);
      while (!rs.EOF)
      {
        UserModel item = new UserModel();

        item.User = ReadString(rs, "User");
        item.Password = ReadString(rs, "Password");
        item.TechID = ReadString(rs, "TechID");
        item.DeviceID = ReadString(rs, "DeviceID");
        item.UNCName = ReadString(rs, "UNCName");

        ret.Add(item);

        rs.MoveNext();
      }
      rs.Close();

      return ret;
    }

    #region Utility Methods (Private)
    /// <summary>
    /// Copying User into OriginalUser is what lets ModifyModel detect a rename later. The state is
    /// reset because the model now matches the stored row.
    /// </summary>
    private static void ReadFields(Recordset rs, UserModel model)
    {
      model.User = ReadString(rs, "User");
      model.OriginalUser = model.User;
      model.Password = ReadString(rs, "Password");
      model.TechID = ReadString(rs, "TechID");
      model.DeviceID = ReadString(rs, "DeviceID");
      model.UNCName = ReadString(rs, "UNCName");
      model.OperationState = BaseModel.OperationStateEnum.None;
    }

    private static void WriteFields(Recordset rs, UserModel model)
    {
      Write(rs, "User", model.User);
      Write(rs, "Password", model.Password);
      Write(rs, "TechID", model.TechID);
      Write(rs, "DeviceID", model.DeviceID);
      Write(rs, "UNCName", model.UNCName);
      model.OperationState = BaseModel.OperationStateEnum.None; // Reasign the OperationState to None once we have played the modifications to the in-memory model
    }
    #endregion
  }
}
