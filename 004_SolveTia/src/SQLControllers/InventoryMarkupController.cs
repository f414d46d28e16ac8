/*
 * Maintains named markup schedules in the InMarkup table. Each price range of a schedule is stored
 * as three rows, one for each price level A, B and C, and the three rows share the range number
 * and the LessThan and MoreThan bounds. Load folds those rows back into range models, and
 * WriteFields flattens them out again for Add and Modify. Modify rewrites a schedule by deleting
 * and reinserting all of its rows, and it carries a rename into subcategories. Delete refuses
 * while any subcategory still refers to the code.
 */
using System;
using System.Collections.Generic;
using SolveTia.Models;
using SolveTia.Exceptions;
using ADODB;

namespace SolveTia.SQLControllers
{
    public class InventoryMarkupController : SQLControllerBase
    {
        public static InventoryMarkupModel Load(string Name)
        {
            Recordset rs = new Recordset();
            InventoryMarkupModel m = null;
            // Ordering by Range and then Price puts the A row of each range first. The loop relies
            // on this to create the range model before the B and C rows fill it in.
            rs.Open("SELECT * FROM InMarkup WHERE Markup = '" + Conn.SQLStr(Name) + "' ORDER BY [Range], [Price]", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            // No rows under the name means the markup does not exist, because in this code a
            // schedule is stored only as its range rows.
            if (!rs.EOF)
            {
                m = new InventoryMarkupModel();
                m.Name = ReadString(rs, "Markup");
                m.OriginalName = ReadString(rs, "Markup");
                InventoryMarkupRangeModel r = null;
                while (!rs.EOF)
                {
                    int Range = int.Parse(ReadString(rs, "Range"));
                    string Price = ReadString(rs, "Price");
                    // For example, a schedule with two ranges reads six rows: range 1 A, B, C and
                    // then range 2 A, B, C. This gives two range models with all three percentages
                    // set.
                    if (Price.Equals("A"))
                    {
                        r = new InventoryMarkupRangeModel();
                        r.IfBaseMoreThan = (decimal)ReadDouble(rs, "MoreThan");
                        r.IfBaseLessThan = (decimal)ReadDouble(rs, "LessThan");
                        r.MarkupPercentPriceA = (decimal)ReadDouble(rs, "Cost");
                        m.Ranges.Add(r);
                    }
                    else if (Price.Equals("B"))
                    {
                        r.MarkupPercentPriceB = (decimal)ReadDouble(rs, "Cost");
                    }
                    else if (Price.Equals("C"))
                    {
                        r.MarkupPercentPriceC = (decimal)ReadDouble(rs, "Cost");
                    }
                    rs.MoveNext();
                }
            }
            else
            {
                rs.Close();
                throw new ESCRecordNotFoundException("The markup record doesn't exist");
            }
            rs.Close();
            return m;
        }

        public static List<InventoryMarkupModel> List()
        {
            Recordset rs = new Recordset();
            List<InventoryMarkupModel> l = new List<InventoryMarkupModel>();

            // Only the distinct names are loaded. The returned models carry no ranges and no
            // OriginalName, so Load is needed before one is edited.
            rs.Open("SELECT DISTINCT Markup FROM InMarkup ORDER BY [Markup]", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                InventoryMarkupModel m = new InventoryMarkupModel();
                m.Name = ReadString(rs, "Markup");
                l.Add(m);
                rs.MoveNext();
            }
            rs.Close();

            return l;
        }

        public static void Add(InventoryMarkupModel model)
        {
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM InMarkup WHERE [Markup] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
            if (!rs.EOF)
                throw new ESCRecordAlreadyExistsException("Markup record already exists");
            WriteFields(rs, model);
            rs.Close();
        }

        public static void Modify(InventoryMarkupModel model)
        {
            Recordset rs = new Recordset();
            // With an unchanged name the existing rows must be present. With a rename the new name
            // must be free and the original name must still exist.
            if (model.Name.Equals(model.OriginalName))
            {
                rs.Open("SELECT * FROM InMarkup WHERE [Markup] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
                if (rs.EOF) { rs.Close(); throw new ESCRecordNotFoundException("Markup record could not be found"); }
                rs.Close();
            }
            else
            {
                rs.Open("SELECT * FROM InMarkup WHERE [Markup] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
                if (!rs.EOF) { rs.Close(); throw new ESCRecordAlreadyExistsException("Markup record already exists"); }
                rs.Close();
                rs.Open("SELECT * FROM InMarkup WHERE [Markup] = '" + Conn.SQLStr(model.OriginalName) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
                if (rs.EOF) { rs.Close(); throw new ESCRecordNotFoundException("Markup record record could not be found"); }
                rs.Close();
            }

            // Every row under the original name is removed and the full set is rewritten from the
            // model, so ranges dropped from the model disappear from the table.
            Conn.Execute("DELETE FROM InMarkup WHERE Markup = '" + Conn.SQLStr(model.OriginalName) + "'");
            // This query matches no rows at this point and serves only as the target for the
            // inserts in WriteFields.
            rs.Open("SELECT * FROM InMarkup WHERE [Markup] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1);
            WriteFields(rs, model);
            rs.Close();

            //make sure to update the subcategories
            if (!model.Name.Equals(model.OriginalName))
            {
                // Subcategories hold the markup by name in MarkupCode, so a rename must be
                // repointed here or they would refer to a code that no longer exists.
                Conn.Execute("UPDATE InvSCat SET MarkupCode = '" + Conn.SQLStr(model.Name) + "' WHERE MarkupCode = '" + Conn.SQLStr(model.OriginalName) + "'");
            }
        }

        /// <summary>
        /// Range numbers start at 1 and follow the list order. An empty Ranges list writes no rows,
        /// so such a markup cannot be found again by Load.
        /// </summary>
        private static void WriteFields(Recordset rs, InventoryMarkupModel model)
        {
            int i = 1;
            foreach (InventoryMarkupRangeModel range in model.Ranges)
            {
                rs.AddNew();
                Write(rs, "Markup", model.Name);
                Write(rs, "Price", "A");
                Write(rs, "Range", i.ToString());
                Write(rs, "LessThan", (double)range.IfBaseLessThan);
                Write(rs, "MoreThan", (double)range.IfBaseMoreThan);
                Write(rs, "Cost", range.MarkupPercentPriceA);
                rs.Update();
                rs.AddNew();
                Write(rs, "Markup", model.Name);
                Write(rs, "Price", "B");
                Write(rs, "Range", i.ToString());
                Write(rs, "LessThan", (double)range.IfBaseLessThan);
                Write(rs, "MoreThan", (double)range.IfBaseMoreThan);
                Write(rs, "Cost", range.MarkupPercentPriceB);
                rs.Update();
                rs.AddNew();
                Write(rs, "Markup", model.Name);
                Write(rs, "Price", "C");
                Write(rs, "Range", i.ToString());
                Write(rs, "LessThan", (double)range.IfBaseLessThan);
                Write(rs, "MoreThan", (double)range.IfBaseMoreThan);
                Write(rs, "Cost", range.MarkupPercentPriceC);
                rs.Update();
                i++;
            }
        }

        public static void Delete(string Name)
        {
            Recordset rs = new Recordset();
            // Any subcategory whose MarkupCode matches blocks the delete and leaves all rows in
            // place.
            rs.Open("SELECT Cat FROM InvSCat WHERE MarkupCode = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCForeignKeyException("Could not delete markup code - it's being used by subcategories");
            }
            rs.Close();
            Conn.Execute("DELETE FROM InMarkup WHERE [Markup] = '" + Conn.SQLStr(Name) + "'");
        }
    }
}
