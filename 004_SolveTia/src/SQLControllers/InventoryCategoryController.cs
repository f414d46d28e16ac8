/*
 * Keeps inventory categories (InvCat) and their subcategories (InvSCat) in step with the Cat and
 * SubCat columns of the Inven items. Load reads one category with its subcategories, and List
 * returns the category names. Add and Modify write the category row first and then call
 * WriteSubCategories, which acts on each subcategory according to its OperationState. Renames are
 * pushed into Inven afterwards. Deletions are refused while items still use the category or
 * subcategory, and these checks run before anything is written.
 */
using System;
using System.Collections.Generic;
using SolveTia.Models;
using SolveTia.Exceptions;

namespace SolveTia.SQLControllers
{
    public class InventoryCategoryController : SQLControllerBase
    {
        #region Public Methods

        public static Models.InventoryCategoryModel Load(String Name)
        {
            Recordset rs = new Recordset();
            Models.InventoryCategoryModel p = null;

            // The LEFT JOIN yields one row per subcategory, or a single row with a null SubCat
            // when the category has none.
            rs.Open("SELECT InvCat.Cat, InvSCat.SubCat, InvSCat.ApplyMarkp, InvSCat.MarkupCode, PriceBk FROM InvCat LEFT JOIN InvSCat ON InvCat.Cat = InvSCat.Cat " +
                "WHERE InvCat.Cat = '" + Conn.SQLStr(Name) + "' ORDER BY InvSCat.SubCat", Conn,
                ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

            if (!rs.EOF)
            {
                p = new Models.InventoryCategoryModel()
                {
                    Name = ReadString(rs, "Cat"),
                    OriginalName = ReadString(rs, "Cat")
                };

                // A null SubCat on the first row means the category has no subcategories, so
                // SubCategories stays empty.
                if (!System.DBNull.Value.Equals(rs.Fields["SubCat"].Value))
                {

                    while (!rs.EOF)
                    {
                        Models.InventorySubCategoryModel s = new Models.InventorySubCategoryModel()
                        {                            
                            Name = ReadString(rs, "SubCat")
                        };
                        s.OriginalName = s.Name;
                        // Only the exact text "Base Price" maps to BasePrice. Any other value maps
                        // to AvgCost.
                        s.MarkupMethod = ReadString(rs, "ApplyMarkp").Equals("Base Price") ? Models.InventorySubCategoryModel.MarkupMethodEnum.BasePrice : Models.InventorySubCategoryModel.MarkupMethodEnum.AvgCost;
                        s.MarkupCode = ReadString(rs, "MarkupCode");
                        s.PriceBookCode = ReadString(rs, "PriceBk");
                        s.OperationState = BaseModel.OperationStateEnum.None;

                        p.SubCategories.Add(s);

                        rs.MoveNext();
                    }

                } 

            }
            else
            {
                // No row means the category doesn't exist.
                rs.Close();
                throw new ESCRecordNotFoundException("The category record doesn't exist");
            }

            rs.Close();

            return p;
        }


        /// <summary>
        /// Returns names only, in Cat order.
        /// </summary>
        public static List<Models.InventoryCategoryModel> List()
        {
            Recordset rs = new Recordset();
            List<Models.InventoryCategoryModel> l = new List<Models.InventoryCategoryModel>();

            rs.Open("SELECT Cat FROM InvCat ORDER BY Cat", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);
            while (!rs.EOF)
            {
                Models.InventoryCategoryModel p = new Models.InventoryCategoryModel()
                {
                    Name = ReadString(rs, "Cat")
                };

                l.Add(p);
                rs.MoveNext();
            }
            rs.Close();

            return l;
        }

        public static void AddWithDataCorrection(Models.InventoryCategoryModel model)
        {
            //Copy the update of the start markup code if it is currently blank
            foreach (InventorySubCategoryModel s in model.SubCategories)
            {
                // Only blank codes are filled, from ESCBase.ESCBase.Properties.InvMarkupCode;
                // codes already set are left alone.
                if (String.IsNullOrEmpty(s.MarkupCode))
                    s.MarkupCode = ESCBase.ESCBase.Properties.InvMarkupCode;
            }

            Add(model);
        }


        /// <summary>
        /// Subcategories are written according to their OperationState, so new ones must be marked
        /// Add to be inserted.
        /// </summary>
        public static void Add(Models.InventoryCategoryModel model)
        {
            Recordset rs = new Recordset();

            rs.Open("SELECT * FROM InvCat WHERE Cat = '" + Conn.SQLStr(model.Name) + "'", Conn,
                ADODB.CursorTypeEnum.adOpenStatic,
                ADODB.LockTypeEnum.adLockOptimistic);

            if (!rs.EOF)
                throw new ESCRecordAlreadyExistsException("Category record already exists");

            rs.AddNew();

            Write(rs, "Cat", model.Name);

            rs.Update();

            rs.Close();

            WriteSubCategories(model);
        }

        public static void Modify(Models.InventoryCategoryModel model)
        {
            Recordset rs = new Recordset();

            // Every subcategory marked Delete is checked against Inven under the original category
            // and subcategory names. If one is in use, ESCForeignKeyException is thrown before
            // anything is changed.
            foreach (SolveTia.Models.InventorySubCategoryModel s in model.SubCategories)
            {
                if (s.OperationState == BaseModel.OperationStateEnum.Delete)
                {
                    rs.Open("SELECT Part FROM Inven WHERE Cat = '" + Conn.SQLStr(model.OriginalName) + "' AND SubCat = '" + Conn.SQLStr(s.OriginalName) + "'",
                        Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

                    if (!rs.EOF)
                    {
                        rs.Close();
                        throw new ESCForeignKeyException("Sub Category can't be removed - it's being used by items");

                    }

                    rs.Close();
                }
            }
            

            // With the name unchanged, the existing row is opened for editing directly.
            if (model.Name.Equals(model.OriginalName))
            {
                rs.Open("SELECT * FROM InvCat WHERE Cat = '" + Conn.SQLStr(model.Name) + "'", Conn,
                    ADODB.CursorTypeEnum.adOpenStatic,
                    ADODB.LockTypeEnum.adLockOptimistic);

                if (rs.EOF)
                {
                    rs.Close();
                    throw new ESCRecordNotFoundException("Category record doesn't exist");
                }
            }
            else
            {
                // For a rename, the new name is first checked read-only to confirm it is free, and
                // then the original row is opened for editing.
                rs.Open("SELECT * FROM InvCat WHERE Cat = '" + Conn.SQLStr(model.Name) + "'", Conn,
                    ADODB.CursorTypeEnum.adOpenForwardOnly,
                    ADODB.LockTypeEnum.adLockReadOnly);

                if (!rs.EOF)
                {
                    rs.Close();
                    throw new ESCRecordAlreadyExistsException("New category name already exists");
                }
                
                rs.Open("SELECT * FROM InvCat WHERE Cat = '" + Conn.SQLStr(model.OriginalName) + "'", Conn,
                    ADODB.CursorTypeEnum.adOpenStatic,
                    ADODB.LockTypeEnum.adLockOptimistic);

                if (rs.EOF)
                {
                    rs.Close();
                    throw new ESCRecordNotFoundException("Category record doesn't exist");
                }


                // Subcategories that were untouched are switched to Modify so their InvSCat rows
                // receive the new Cat. Rows marked Add or Delete keep their state.
                foreach (SolveTia.Models.InventorySubCategoryModel s in model.SubCategories)
                {
                    if (s.OperationState == BaseModel.OperationStateEnum.None)
                        s.OperationState = BaseModel.OperationStateEnum.Modify;
                }
            }

            rs.Edit();

            Write(rs, "Cat", model.Name);

            rs.Update();

            rs.Close();

            // The Modify case locates rows by model.OriginalName, which still holds the old
            // category name at this point.
            WriteSubCategories(model);
            

            // Inven's Cat changes last, because the subcategory rename in WriteSubCategories
            // matches Inven rows on the old Cat. If Cat were updated first, that rename would
            // match nothing.
            if (!model.Name.Equals(model.OriginalName))
            {
                Conn.Execute("UPDATE Inven SET [Cat] = '" + Conn.SQLStr(model.Name) + "' WHERE [Cat] = '" + Conn.SQLStr(model.OriginalName) + "'");
            }
        }

        private static void WriteSubCategories(SolveTia.Models.InventoryCategoryModel model)
        {
            Recordset rs = new Recordset();

            foreach (SolveTia.Models.InventorySubCategoryModel s in model.SubCategories)
            {
                // Add inserts a row under the current names. Modify finds the row by its original
                // category and subcategory names and rewrites every column. Delete removes the
                // row. None does nothing.
                switch (s.OperationState)
                {
                    case Models.BaseModel.OperationStateEnum.Add:
                        rs.Open("SELECT * FROM InvSCat WHERE Cat = '" + Conn.SQLStr(model.Name) + "' AND SubCat = '" + Conn.SQLStr(s.Name) + "'",
                            Conn,
                            ADODB.CursorTypeEnum.adOpenStatic,
                            ADODB.LockTypeEnum.adLockOptimistic);

                        rs.AddNew();
                        Write(rs, "Cat", model.Name);
                        Write(rs, "SubCat", s.Name);
                        Write(rs, "PriceBk", s.PriceBookCode);
                        Write(rs, "MarkupCode", s.MarkupCode);
                        // The method is stored as "Base Price" or "Average Cost", which Load reads
                        // back as BasePrice or AvgCost.
                        Write(rs, "ApplyMarkp", s.MarkupMethod == Models.InventorySubCategoryModel.MarkupMethodEnum.BasePrice ? "Base Price" : "Average Cost");
                        rs.Update();
                        rs.Close();
                        break;
                    case Models.BaseModel.OperationStateEnum.Modify:
                        
                        rs.Open("SELECT * FROM InvSCat WHERE Cat = '" + Conn.SQLStr(model.OriginalName) + "' AND SubCat = '" + Conn.SQLStr(s.OriginalName) + "'",
                                Conn,
                            ADODB.CursorTypeEnum.adOpenStatic,
                            ADODB.LockTypeEnum.adLockOptimistic);

                        rs.Edit();
                        Write(rs, "Cat", model.Name);
                        Write(rs, "SubCat", s.Name);
                        Write(rs, "PriceBk", s.PriceBookCode);
                        Write(rs, "MarkupCode", s.MarkupCode);
                        Write(rs, "ApplyMarkp", s.MarkupMethod == Models.InventorySubCategoryModel.MarkupMethodEnum.BasePrice ? "Base Price" : "Average Cost");
                        rs.Update();
                        rs.Close();
                        // Items are renamed by matching the old Cat and old SubCat. For example,
                        // Cat "Pumps" with SubCat "Old" renamed to "New" changes only the
                        // Pumps/Old items.
                        if (!s.Name.Equals(s.OriginalName))
                            Conn.Execute("UPDATE Inven SET [SubCat] = '" + Conn.SQLStr(s.Name) + "' WHERE [Cat] = '" + Conn.SQLStr(model.OriginalName) + "' AND [SubCat] = '" + Conn.SQLStr(s.OriginalName) + "'");

                        break;
                    case Models.BaseModel.OperationStateEnum.Delete:
                        Conn.Execute("DELETE FROM InvSCat WHERE Cat = '" + Conn.SQLStr(model.OriginalName) + "' AND SubCat = '" + Conn.SQLStr(s.Name) + "'");
                        break;
                }
            }

            rs.Close();
        }

        /// <summary>
        /// The delete is refused while any Inven item uses the category. Subcategory rows are
        /// removed before the category row.
        /// </summary>
        public static void Delete(String Name)
        {
            Recordset rs = new Recordset();

            rs.Open("SELECT Part FROM Inven WHERE Cat = '" + Conn.SQLStr(Name) + "'",
                Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

            if (!rs.EOF)
            {
                rs.Close();
                throw new ESCForeignKeyException("Category can't be removed - it's being used by items");
            }

            rs.Close();

            Conn.Execute("DELETE FROM InvSCat WHERE [Cat] = '" + Conn.SQLStr(Name) + "'");
            Conn.Execute("DELETE FROM InvCat WHERE [Cat] = '" + Conn.SQLStr(Name) + "'");
        }

        #endregion
    }
}
