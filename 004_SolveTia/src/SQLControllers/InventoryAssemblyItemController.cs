/*
 * Stores the component list of an assembly part as InvAssem rows. Save replaces the whole list: it
 * deletes the existing rows, then inserts one row per item in list order, tagging each with a
 * sequence number in Count. List joins Inven twice, once to turn the ItemID into a part and once
 * to fetch each sub-part's ItemID and description. It orders by Count, so the saved order comes
 * back unchanged.
 */
using System;
using System.Collections.Generic;
using SolveTia.Models;


namespace SolveTia.SQLControllers
{
    public class InventoryAssemblyItemController : SQLControllerBase
    {
        #region Public Methods

        public static void Save(String ItemName, List<InventoryAssemblyItemModel> items)
        {
            // The old rows are removed first, so saving an empty list leaves the assembly with no
            // components.
            Delete(ItemName);
            
            Recordset rs = new Recordset();

            rs.Open("SELECT * FROM InvAssem WHERE Part = '" + Conn.SQLStr(ItemName) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);
            
            int counter = 0;
            foreach (Models.InventoryAssemblyItemModel aim in items)
            {
                rs.AddNew();
                rs.Fields["Part"].Value = ItemName;
                rs.Fields["SubPart"].Value = aim.SubPart;
                rs.Fields["Quan"].Value = aim.Quantity;
                // The position is written as three zero-padded digits, so 0 becomes "000" and 12
                // becomes "012". List sorts on this column.
                rs.Fields["Count"].Value = counter.ToString("000");
                rs.Update();
                counter++;
            }

            rs.Close();
        }

        public static void Delete (String ItemName)
        {
            Conn.Execute("DELETE FROM [InvAssem] WHERE [Part] = '" + Conn.SQLStr(ItemName) + "'");
        }

        public static List<Models.InventoryAssemblyItemModel> List(String ItemID)
        {
            List<Models.InventoryAssemblyItemModel> l = new List<Models.InventoryAssemblyItemModel>();
            Recordset rs = new Recordset();

            // The inner join to InvenSub drops any component whose SubPart has no matching Inven
            // row.
            rs.Open("SELECT InvAssem.[SubPart], InvAssem.[Quan], InvenSub.ItemID, InvenSub.[Desc] " +
                "FROM Inven INNER JOIN InvAssem ON Inven.[Part] = InvAssem.[Part] INNER JOIN Inven AS InvenSub ON InvAssem.SubPart = InvenSub.Part " +
                "WHERE Inven.[ItemID] = '" + Conn.SQLStr(ItemID) + "' ORDER BY [Count];",
                Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

            while (!rs.EOF)
            {
                InventoryAssemblyItemModel aim;
                aim = new InventoryAssemblyItemModel()
                {
                    ItemID = (String)rs.Fields["ItemID"].Value,
                    SubPart = (String)rs.Fields["SubPart"].Value,
                    Quantity = (decimal)(double)rs.Fields["Quan"].Value,
                    Description = (String)rs.Fields["Desc"].Value
                };
                aim.OperationState = BaseModel.OperationStateEnum.None;
                l.Add(aim);
                rs.MoveNext();
            }

            rs.Close();

            return l;
        }

        #endregion
    }
}
