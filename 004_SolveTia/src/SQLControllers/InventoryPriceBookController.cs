/*
 * Manages price books stored in the PriceBk table by code and description, alongside two built-in
 * books, All and None, that exist only in memory. Load and List build the built-ins directly
 * instead of reading them. Add and Modify refuse those reserved names, so they never reach the
 * table. Renaming a stored book updates its row and then repoints items in Inven and subcategories
 * in InvSCat. Delete refuses while either table still refers to the book.
 */
using System;
using System.Collections.Generic;
using SolveTia.Models;
using ADODB;
using SolveTia.Exceptions;

namespace SolveTia.SQLControllers
{
    public class InventoryPriceBookController : SQLControllerBase
    {
        public static InventoryPriceBookModel Load(string Name)
        {
            // The reserved names are answered without a query and are typed All or None; every
            // book read from the table is typed Custom.
            if (Name.Equals("All"))
                return AllObject();
            else if (Name.Equals("None"))
                return NoneObject();
            else
            {
                Recordset rs = new Recordset();
                InventoryPriceBookModel m = null;
                rs.Open("SELECT * FROM PriceBk WHERE [Bk] = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                if (!rs.EOF)
                {
                    m = new InventoryPriceBookModel();
                    m.Name = ReadString(rs, "Bk");
                    m.OriginalName = m.Name;
                    m.Description = ReadString(rs, "BkDesc");
                    m.PriceBookType = InventoryPriceBookModel.PriceBookTypeEnum.Custom;
                }
                else
                {
                    rs.Close();
                    throw new ESCRecordNotFoundException("The price book record doesn't exist");
                }
                rs.Close();
                return m;
            }
        }

        /// <summary>
        /// Built-in books get an empty description and no OriginalName.
        /// </summary>
        private static InventoryPriceBookModel AllObject()
        {
            InventoryPriceBookModel m = new InventoryPriceBookModel();
            m.Name = "All";
            m.Description = "";
            m.PriceBookType = InventoryPriceBookModel.PriceBookTypeEnum.All;
            return m;
        }

        private static InventoryPriceBookModel NoneObject()
        {
            InventoryPriceBookModel m = new InventoryPriceBookModel();
            m.Name = "None";
            m.Description = "";
            m.PriceBookType = InventoryPriceBookModel.PriceBookTypeEnum.None;
            return m;
        }
        
        public static List<InventoryPriceBookModel> List()
        {
            Recordset rs = new Recordset();
            List<InventoryPriceBookModel> l = new List<InventoryPriceBookModel>();
            // The two built-ins always lead the list, ahead of the stored books in code order.
            l.Add(AllObject());
            l.Add(NoneObject());

            rs.Open("SELECT * FROM PriceBk ORDER BY [Bk]", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                InventoryPriceBookModel m = new InventoryPriceBookModel();
                m.Name = ReadString(rs, "Bk");
                m.OriginalName = m.Name;
                m.Description = ReadString(rs, "BkDesc");
                m.PriceBookType = InventoryPriceBookModel.PriceBookTypeEnum.Custom;
                l.Add(m);
                rs.MoveNext();
            }
            rs.Close();

            return l;
        }

        public static void Add(InventoryPriceBookModel model)
        {
            // Both checks run before the database is touched, so a built-in object, or a custom
            // book named All or None, is rejected without a query.
            if (model.PriceBookType != InventoryPriceBookModel.PriceBookTypeEnum.Custom)
                throw new ESCValidationException("You can only save a custom price book.");
            if (model.Name.Equals("All") || model.Name.Equals("None"))
                throw new ESCValidationException("Invalid name for a price book");
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM PriceBk WHERE [Bk] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
            if (!rs.EOF)
                throw new ESCRecordAlreadyExistsException("Price book record already exists");
            // One PriceBk row per book holds only the code and description written by WriteFields.
            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        public static void Modify(InventoryPriceBookModel model)
        {
            // Name is tested before OriginalName, so the built-in objects, which never get an
            // OriginalName here, are rejected before that property is read.
            if (model.Name.Equals("All") || model.Name.Equals("None") || model.OriginalName.Equals("All") || model.OriginalName.Equals("None"))
                throw new ESCValidationException("You can't modify the 'None' or 'All' pricebooks.");
            Recordset rs = new Recordset();
            // Either branch leaves rs open on the existing row, which is found under the original
            // name when renaming. The edit below therefore changes that row's code in place
            // instead of inserting a new row.
            if (model.Name.Equals(model.OriginalName))
            {
                rs.Open("SELECT * FROM PriceBk WHERE [Bk] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
                if (rs.EOF) { rs.Close(); throw new ESCRecordNotFoundException("Price book record could not be found"); }
            }
            else
            {
                rs.Open("SELECT * FROM PriceBk WHERE [Bk] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                // In the rename case the target code must not already belong to another book.
                if (!rs.EOF) { rs.Close(); throw new ESCRecordAlreadyExistsException("Price book record already exists"); }
                rs.Close();
                rs.Open("SELECT * FROM PriceBk WHERE [Bk] = '" + Conn.SQLStr(model.OriginalName) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
                if (rs.EOF) { rs.Close(); throw new ESCRecordNotFoundException("Price book record could not be found"); }
            }
            rs.Edit();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();

            //make sure to update the inventory record
            if (!model.Name.Equals(model.OriginalName))
            {
                // Items and subcategories refer to a price book by its code, so after a rename
                // both tables are repointed to the new code.
                Conn.Execute("UPDATE Inven SET PriceBook = '" + Conn.SQLStr(model.Name) + "' WHERE PriceBook = '" + Conn.SQLStr(model.OriginalName) + "'");
                Conn.Execute("UPDATE InvSCat SET PriceBk = '" + Conn.SQLStr(model.Name) + "' WHERE PriceBk = '" + Conn.SQLStr(model.OriginalName) + "'");
            }

        }

        /// <summary>
        /// Shared by Add and Modify. The caller must position the recordset with AddNew or Edit
        /// beforehand and call Update afterwards.
        /// </summary>
        private static void WriteFields(Recordset rs, InventoryPriceBookModel model)
        {
            Write(rs, "Bk", model.Name);
            Write(rs, "BkDesc", model.Description);
        }

        /// <summary>
        /// A book in use by any item or subcategory cannot be deleted. The item check runs first,
        /// so its message is the one raised when both apply.
        /// </summary>
        public static void Delete(string PriceBook)
        {
            Recordset rs = new Recordset();
            rs.Open("SELECT Part FROM Inven WHERE PriceBook = '" + Conn.SQLStr(PriceBook) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCForeignKeyException("Could not delete price book - it's being used by items");
            }
            rs.Close();
            rs.Open("SELECT Cat FROM InvSCat WHERE PriceBk = '" + Conn.SQLStr(PriceBook) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCForeignKeyException("Could not delete price book - it's being used by subcategories");
            }
            rs.Close();
            Conn.Execute("DELETE FROM PriceBk WHERE [Bk] = '" + Conn.SQLStr(PriceBook) + "'");
        }

    }
}
