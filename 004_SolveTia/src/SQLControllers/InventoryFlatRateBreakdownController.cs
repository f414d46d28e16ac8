/*
 * Stores each part's flat-rate price breakdown as numbered rows in the FRP table, keyed by part
 * name, and reads them back by item ID. Save replaces the whole set: it calls Delete first and
 * then inserts one row per model. List joins through Inven to turn an item ID into its part, then
 * reads that part's rows sorted on their stored position.
 */
using System.Collections.Generic;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    public class InventoryFlatRateBreakdownController : SQLControllerBase
    {
        public static void Save(string ItemName, List<InventoryFlatRateBreakdownModel> items)
        {
            // Clearing the existing rows first makes Save a full replacement, so an empty list
            // leaves the part with no breakdown rows.
            Delete(ItemName);
            Recordset rs = new Recordset();
            // After the delete this query matches no rows; the recordset is opened only so that
            // AddNew can insert into FRP.
            rs.Open("SELECT * FROM FRP WHERE Part = '" + Conn.SQLStr(ItemName) + "'", Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1);
            int c = 0;
            foreach (InventoryFlatRateBreakdownModel item in items)
            {
                rs.AddNew();
                rs.Fields["Part"].Value = ItemName;
                rs.Fields["RepType"].Value = item.RepairType;
                rs.Fields["Material"].Value = item.Material;
                rs.Fields["Labor"].Value = item.Labor;
                rs.Fields["Tax"].Value = item.Tax;
                rs.Fields["Trip"].Value = item.Trip;
                rs.Fields["MatlAddr"].Value = item.MaterialAdder;
                rs.Fields["Total"].Value = item.Total;
                // Count holds the zero-based position in the list, written as text, and List sorts
                // on this column.
                rs.Fields["Count"].Value = c.ToString();
                rs.Update();
                c++;
            }
            rs.Close();
        }

        public static void Delete(string ItemName)
        {
            Conn.Execute("DELETE FROM FRP WHERE Part = '" + Conn.SQLStr(ItemName) + "'");
        }

        public static List<InventoryFlatRateBreakdownModel> List(string ItemID)
        {
            List<InventoryFlatRateBreakdownModel> l = new List<InventoryFlatRateBreakdownModel>();
            Recordset rs = new Recordset();
            rs.Open("SELECT FRP.* FROM Inven INNER JOIN FRP ON Inven.Part = FRP.Part WHERE Inven.ItemID = '" + Conn.SQLStr(ItemID) + "' ORDER BY FRP.[Count]", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                // The unboxing casts need each column to hold a non-null value of exactly that
                // type; a DBNull throws InvalidCastException. Total and Count are not read back
                // into the model.
                InventoryFlatRateBreakdownModel m = new InventoryFlatRateBreakdownModel
                {
                    RepairType = (string)rs.Fields["RepType"].Value,
                    Material = (decimal)(double)rs.Fields["Material"].Value,
                    Labor = (decimal)(double)rs.Fields["Labor"].Value,
                    Tax = (decimal)(double)rs.Fields["Tax"].Value,
                    Trip = (decimal)(double)rs.Fields["Trip"].Value,
                    MaterialAdder = (decimal)(double)rs.Fields["MatlAddr"].Value,
                    OperationState = BaseModel.OperationStateEnum.None
                };
                l.Add(m);
                rs.MoveNext();
            }
            rs.Close();
            return l;
        }
    }
}
