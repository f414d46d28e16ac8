/*
 * Reads rows of the ViewListItems view into ViewListItemsModel objects. An empty criteria field
 * list is replaced by all 31 mapped columns. The list and the view name are given to the inherited
 * BuildListQuery, and its SQL is opened read-only and forward-only on Conn. Each row then fills
 * only the requested properties, and most numeric columns arrive through ReadDouble and are cast
 * to decimal. The token source is polled after the open and after each row, and a cancel closes
 * the recordset and raises TaskCanceledException.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Linq;
using SolveTia.Models;
using System.Threading;
using System.Threading.Tasks;
using ADODB;

namespace SolveTia.SQLControllers
{
    public class ViewListItemsController : SQLControllerBase
    {
        /// <summary>
        /// Uses a private token source that nobody can cancel, so the whole result set is always
        /// read unless an error occurs.
        /// </summary>
        public static List<ViewListItemsModel> List(SQLControllerListCriteriaModel criteria)
        {
            CancellationTokenSource cancellationToken = new CancellationTokenSource();
            return List(cancellationToken, criteria);
        }

        /// <summary>
        /// Same flow as the parameterless overload, but the caller can stop it between rows by
        /// cancelling the token source.
        /// </summary>
        public static List<ViewListItemsModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
        {
            StringBuilder sql = new StringBuilder();
            List<string> returnedFields = null;
            // With no names given, every column listed below is both requested from the view and
            // mapped.
            if (criteria.FieldList.Count == 0)
            {
                returnedFields = new List<string>();
                returnedFields.Add("Item");
                returnedFields.Add("Description");
                returnedFields.Add("Item Type");
                returnedFields.Add("Category");
                returnedFields.Add("Subcategory");
                returnedFields.Add("Average Cost");
                returnedFields.Add("Base Cost");
                returnedFields.Add("Last Price");
                returnedFields.Add("Cost Units");
                returnedFields.Add("Buy Sell Ratio");
                returnedFields.Add("Resale Units");
                returnedFields.Add("MarkupCode");
                returnedFields.Add("Price A");
                returnedFields.Add("Price B");
                returnedFields.Add("Price C");
                returnedFields.Add("Price Book");
                returnedFields.Add("Part Type");
                returnedFields.Add("Preferred Vendor");
                returnedFields.Add("Vendor Company");
                returnedFields.Add("Vendor First Name");
                returnedFields.Add("Sales Type");
                returnedFields.Add("Notes");
                returnedFields.Add("Manufacturer");
                returnedFields.Add("Model");
                returnedFields.Add("Equipment Type");
                returnedFields.Add("Billing Code Rate");
                returnedFields.Add("Inactive");
                returnedFields.Add("Quantity In Stock");
                returnedFields.Add("Spiff Method");
                returnedFields.Add("Spiff Value");
                returnedFields.Add("Internal ID ItemID");

            }
            else
            {
                // Caller-supplied names are matched exactly. "MarkupCode" has no space, unlike
                // most other names here, so "Markup Code" would fill nothing.
                returnedFields = criteria.FieldList;
            }

            sql.Append(BuildListQuery("ViewListItems",criteria, returnedFields));

            Recordset rs = new Recordset();
            List<ViewListItemsModel> returnList = new List<ViewListItemsModel>();

            // The cursor only moves forward and cannot write, which is all that a one-pass copy
            // into models needs.
            rs.Open(sql.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

            // A cancel requested while the query ran is caught here, before any model is created.
            if (cancellationToken.IsCancellationRequested)
            {
                rs.Close();
                throw new TaskCanceledException();
            }

            while (!rs.EOF)
            {
                ViewListItemsModel model = new ViewListItemsModel();
				// Unrequested properties keep whatever defaults ViewListItemsModel gives them.
				if (returnedFields.Contains("Item")) model.Item =  ReadString(rs, "Item");
				if (returnedFields.Contains("Description")) model.Description =  ReadString(rs, "Description");
				if (returnedFields.Contains("Item Type")) model.Item_Type =  ReadString(rs, "Item Type");
				if (returnedFields.Contains("Category")) model.Category =  ReadString(rs, "Category");
				if (returnedFields.Contains("Subcategory")) model.Subcategory =  ReadString(rs, "Subcategory");
				// The cast from double to decimal throws OverflowException for NaN, infinity or
				// values beyond decimal's range. For example, 3.75 becomes 3.75m.
				if (returnedFields.Contains("Average Cost")) model.Average_Cost =  (decimal)ReadDouble(rs, "Average Cost");
				if (returnedFields.Contains("Base Cost")) model.Base_Cost =  (decimal)ReadDouble(rs, "Base Cost");
				if (returnedFields.Contains("Last Price")) model.Last_Price =  (decimal)ReadDouble(rs, "Last Price");
				if (returnedFields.Contains("Cost Units")) model.Cost_Units =  ReadString(rs, "Cost Units");
				if (returnedFields.Contains("Buy Sell Ratio")) model.Buy_Sell_Ratio =  (decimal)ReadDouble(rs, "Buy Sell Ratio");
				if (returnedFields.Contains("Resale Units")) model.Resale_Units =  ReadString(rs, "Resale Units");
				if (returnedFields.Contains("MarkupCode")) model.MarkupCode =  ReadString(rs, "MarkupCode");
				if (returnedFields.Contains("Price A")) model.Price_A =  (decimal)ReadDouble(rs, "Price A");
				if (returnedFields.Contains("Price B")) model.Price_B =  (decimal)ReadDouble(rs, "Price B");
				if (returnedFields.Contains("Price C")) model.Price_C =  (decimal)ReadDouble(rs, "Price C");
				if (returnedFields.Contains("Price Book")) model.Price_Book =  ReadString(rs, "Price Book");
				if (returnedFields.Contains("Part Type")) model.Part_Type =  ReadString(rs, "Part Type");
				if (returnedFields.Contains("Preferred Vendor")) model.Preferred_Vendor =  ReadString(rs, "Preferred Vendor");
				if (returnedFields.Contains("Vendor Company")) model.Vendor_Company =  ReadString(rs, "Vendor Company");
				if (returnedFields.Contains("Vendor First Name")) model.Vendor_First_Name =  ReadString(rs, "Vendor First Name");
				if (returnedFields.Contains("Sales Type")) model.Sales_Type =  ReadString(rs, "Sales Type");
				if (returnedFields.Contains("Notes")) model.Notes =  ReadString(rs, "Notes");
				if (returnedFields.Contains("Manufacturer")) model.Manufacturer =  ReadString(rs, "Manufacturer");
				if (returnedFields.Contains("Model")) model.Model =  ReadString(rs, "Model");
				if (returnedFields.Contains("Equipment Type")) model.Equipment_Type =  ReadString(rs, "Equipment Type");
				if (returnedFields.Contains("Billing Code Rate")) model.Billing_Code_Rate =  (decimal)ReadDouble(rs, "Billing Code Rate");
				// Inactive is read as an integer through ReadInteger.
				if (returnedFields.Contains("Inactive")) model.Inactive =  ReadInteger(rs, "Inactive");
				if (returnedFields.Contains("Quantity In Stock")) model.Quantity_In_Stock =  (decimal)ReadDouble(rs, "Quantity In Stock");
				if (returnedFields.Contains("Spiff Method")) model.Spiff_Method =  ReadString(rs, "Spiff Method");
				if (returnedFields.Contains("Spiff Value")) model.Spiff_Value =  (decimal)ReadDouble(rs, "Spiff Value");
				if (returnedFields.Contains("Internal ID ItemID")) model.Internal_ID_ItemID =  ReadString(rs, "Internal ID ItemID");

                returnList.Add(model);
                // MoveNext drives the loop toward EOF. Removing it would map the same row without
                // end.
                rs.MoveNext();

                // A cancel is honoured at the latest after the current row has been mapped, and
                // the partial list is dropped.
                if (cancellationToken.IsCancellationRequested)
                {
                    rs.Close();
                    throw new TaskCanceledException();
                }
            }
            rs.Close();
            return returnList;
        }
    }
}
