/*
 * Maintains VenParts rows, each tying a part name (Part) to a Vendor along with the last purchase
 * price and date. Add and Update open a recordset filtered on the Part and Vendor pair and fill it
 * through WriteFields. The two Delete overloads remove either one vendor's row or every vendor row
 * for a part. List finds a part by its Inven ItemID and returns its vendor rows in vendor order.
 */
using System;
using System.Collections.Generic;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    class InventoryAlternatePartController : SQLControllerBase
    {        
        #region Public Methods

        public static void Add(String ItemName, Models.InventoryAlternatePartModel item)
        {
            Recordset rs = new Recordset();

            // The filtered, editable recordset is used only to get a cursor for AddNew.
            rs.Open("SELECT * FROM VenParts WHERE Part = '" + Conn.SQLStr(ItemName) + "' and Vendor = '" + Conn.SQLStr(item.Vendor) + "'",
                        Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            rs.AddNew();

            WriteFields(rs, ItemName, item);

            rs.Update();

            rs.Close();                        
        }        

        public static void Update(String ItemName, Models.InventoryAlternatePartModel item)
        {
            Recordset rs = new Recordset();

            rs.Open("SELECT * FROM VenParts WHERE Part = '" + Conn.SQLStr(ItemName) + "' and Vendor = '" + Conn.SQLStr(item.Vendor) + "'",
                        Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);

            // When no row matches this part and vendor, nothing is written and no error is raised.
            if (!rs.EOF)
            {
                rs.Edit();
                WriteFields(rs, ItemName, item);
                rs.Update();
            }

            rs.Close();            
        }

        private static void WriteFields(Recordset rs, String ItemName, Models.InventoryAlternatePartModel m)
        {
            rs.Fields["Part"].Value = ItemName;
            rs.Fields["Vendor"].Value = m.Vendor;
            rs.Fields["LastPurchasePrice"].Value = m.LastPurchasePrice;
            rs.Fields["DateLastPurchase"].Value = m.DateLastPurchase;
        }

        /// <summary>
        /// Removes only the row for this part and m.Vendor.
        /// </summary>
        public static void Delete(String ItemName, Models.InventoryAlternatePartModel m)
        {
            Conn.Execute("DELETE FROM VenParts WHERE Part = '" + Conn.SQLStr(ItemName) + "' and Vendor = '" + Conn.SQLStr(m.Vendor) + "'");
        }

        /// <summary>
        /// Removes the rows for every vendor of the part.
        /// </summary>
        public static void Delete(String ItemName)
        {
            Conn.Execute("DELETE FROM VenParts WHERE Part = '" + Conn.SQLStr(ItemName) + "'");
        }
        
        /// <summary>
        /// Takes an ItemID rather than a part name, and the join with Inven resolves it to the Part
        /// used in VenParts.
        /// </summary>
        public static List<Models.InventoryAlternatePartModel> List(string ItemID)
        {
            List<Models.InventoryAlternatePartModel> l = new List<Models.InventoryAlternatePartModel>();
            Recordset rs = new Recordset();

            rs.Open("SELECT VenParts.* FROM Inven INNER JOIN VenParts ON Inven.Part = VenParts.Part WHERE Inven.ItemID = '" + Conn.SQLStr(ItemID) + "' ORDER BY VenParts.Vendor",
                Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

            while (!rs.EOF)
            {
                InventoryAlternatePartModel aim;

                // LastPurchasePrice is unboxed as double before the cast to decimal, because a
                // boxed double can't be unboxed straight to decimal.
                aim = new InventoryAlternatePartModel()
                {
                    Vendor = (String)rs.Fields["Vendor"].Value,
                    AlternatePart = (String)rs.Fields["Venpart"].Value,
                    LastPurchasePrice = (decimal)(double)rs.Fields["LastPurchasePrice"].Value,
                    DateLastPurchase = rs.GetDateField(rs.Fields["DateLastPurchase"])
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
