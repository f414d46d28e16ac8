/*
 * Keeps per-warehouse settings for a part in the InvQuan table, one row for each part and
 * warehouse, holding the aisle, bin, minimum and reorder quantities. It also reports stock on hand
 * from InvenAct. Writes are keyed by part name and warehouse ID, while both list methods take an
 * item ID and join through Inven to find the part.
 */
using System;
using System.Collections.Generic;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    public class InventoryQuantityController : SQLControllerBase
    {
        public static void Add(string ItemName, InventoryQuantityModel item)
        {
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM InvQuan WHERE Part = '" + Conn.SQLStr(ItemName) + "' and WH = '" + Conn.SQLStr(item.WarehouseID) + "'", Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1);
            // No check is made for an existing row, so the caller must know that the part and
            // warehouse pair is new.
            rs.AddNew();
            WriteFields(rs, ItemName, item);
            rs.Update();
            rs.Close();
        }

        public static void Update(string ItemName, InventoryQuantityModel item)
        {
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM InvQuan WHERE Part = '" + Conn.SQLStr(ItemName) + "' and WH = '" + Conn.SQLStr(item.WarehouseID) + "'", Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1);
            // When no row exists for the part and warehouse, Update changes nothing and raises no
            // error.
            if (!rs.EOF)
            {
                rs.Edit();
                WriteFields(rs, ItemName, item);
                rs.Update();
            }
            rs.Close();
        }

        private static void WriteFields(Recordset rs, string ItemName, InventoryQuantityModel m)
        {
            Write(rs, "Part", ItemName);
            Write(rs, "WH", m.WarehouseID);
            Write(rs, "Aisle", m.Aisle);
            Write(rs, "Bin", m.Bin);
            Write(rs, "MinQuan", (double)m.MinimumQuantity);
            // MaximumQuantity is stored in the Reorder column, and both quantities are written to
            // the table as double.
            Write(rs, "Reorder", (double)m.MaximumQuantity);
        }

        public static void Delete(string ItemName, InventoryQuantityModel m)
        {
            Conn.Execute("DELETE FROM InvQuan WHERE Part = '" + Conn.SQLStr(ItemName) + "' and WH = '" + Conn.SQLStr(m.WarehouseID) + "'");
        }

        /// <summary>
        /// Removes the rows for every warehouse of the part, whereas the overload above removes
        /// only the row for m.WarehouseID.
        /// </summary>
        public static void Delete(string ItemName)
        {
            Conn.Execute("DELETE FROM InvQuan WHERE Part = '" + Conn.SQLStr(ItemName) + "'");
        }

        public static List<InventoryQuantityModel> ListReorderQuantities(string ItemID)
        {
            List<InventoryQuantityModel> l = new List<InventoryQuantityModel>();
            Recordset rs = new Recordset();
            // The inner join to Warehous leaves out any InvQuan row whose warehouse code has no
            // Warehous entry.
            rs.Open("SELECT InvQuan.*, Warehous.[Desc] AS WarehouseName FROM Inven INNER JOIN InvQuan ON Inven.Part = InvQuan.Part INNER JOIN Warehous ON InvQuan.WH = Warehous.WH WHERE Inven.ItemID = '" + Conn.SQLStr(ItemID) + "' ORDER BY InvQuan.WH", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                InventoryQuantityModel m = new InventoryQuantityModel
                {
                    Aisle = (string)rs.Fields["Aisle"].Value,
                    Bin = (string)rs.Fields["Bin"].Value,
                    WarehouseID = (string)rs.Fields["WH"].Value,
                    WarehouseName = (string)rs.Fields["WarehouseName"].Value,
                    MaximumQuantity = (decimal)(double)rs.Fields["Reorder"].Value,
                    MinimumQuantity = (decimal)(double)rs.Fields["MinQuan"].Value
                };
                l.Add(m);
                rs.MoveNext();
            }
            rs.Close();
            return l;
        }

        public static List<InventoryQuantityModel> ListQuantitiesInStock(string ItemID)
        {
            List<InventoryQuantityModel> l = new List<InventoryQuantityModel>();
            Recordset rs = new Recordset();
            // Stock per warehouse is the sum of Quan minus QuanOut over the part's InvenAct rows
            // of type I. For example, a row of 10 in and 4 out plus a row of 5 in and 0 out gives
            // 11.
            rs.Open("SELECT Inven.ItemID, Inven.Part, InvenAct.WH, Warehous.[Desc] AS WarehouseName, SUM(Quan-QuanOut) AS Quantity FROM Inven INNER JOIN InvenAct ON Inven.Part = InvenAct.Part INNER JOIN Warehous ON InvenAct.WH = Warehous.WH WHERE Inven.ItemID = '" + Conn.SQLStr(ItemID) + "' AND InvenAct.[Type] = 'I' GROUP BY Inven.ItemID, Inven.Part, InvenAct.WH, Warehous.[Desc] ORDER BY InvenAct.WH", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                InventoryQuantityModel m = new InventoryQuantityModel
                {
                    WarehouseID = (string)rs.Fields["WH"].Value,
                    WarehouseName = (string)rs.Fields["WarehouseName"].Value,
                    CurrentQuantity = (decimal)(double)rs.Fields["Quantity"].Value
                };
                l.Add(m);
                rs.MoveNext();
            }
            rs.Close();
            return l;
        }

    }
}
