/*
 * Builds and runs a user-configurable view over a database source. Initialize syncs a
 * ViewStructure's Items with the source's schema, adding any column that is missing and removing
 * any that no longer exists. View then calls SQL, which selects every item's column with the
 * visible items listed first, adds the WHERE clause from ReportFilterController and the ORDER BY
 * built by Order, and loads the rows into a DataTable. A free-text search (model.ViewFilter) is
 * applied afterwards in memory as a DataView RowFilter, which BuildViewFilter composes from each
 * field's data type. Initialize has to run before View so that every item's DataType and FieldType
 * are set.
 */
using ADODB;
using SolveTia.Models;
using SolveTia.Controllers;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.OleDb;
using System.Text;

namespace SolveTia.SQLControllers
{
    public class ViewStructureController : SQLControllerBase
    {
        /// <summary>
        /// Schema columns are merged into Items by name, using a case-sensitive comparison. Newly
        /// added columns start hidden, and existing items keep their user settings. Items not found
        /// in the schema are first gathered into removals and deleted afterwards, so Items is never
        /// changed while the foreach is enumerating it.
        /// </summary>
        public static void Initialize(ViewStructure model)
        {
            List<ViewSchemaFieldModel> ViewSchemaFields = ViewSchemaController.List(model.Source);
            foreach (ViewSchemaFieldModel field in ViewSchemaFields)
                AddField(model, field, false);

            List<ViewField> removals = new List<ViewField>();
            foreach (ViewField f in model.Items)
            {
                Boolean exists = false;
                foreach (ViewSchemaFieldModel viewSchemaField in ViewSchemaFields)
                {
                    if (viewSchemaField.Name.Equals(f.Name)) exists = true;
                };

                if (!exists) removals.Add(f);
            }

            foreach (ViewField removal in removals) model.Items.Remove(removal);
        }

        /// <summary>
        /// If several items share the field's name, the last one wins. An existing item keeps its
        /// caption, width, visibility, filters, grouping and sort. Only the type information
        /// gathered below is refreshed on every call, and bVisible applies only to a newly created
        /// item.
        /// </summary>
        private static void AddField(ViewStructure model, ViewSchemaFieldModel field, Boolean bVisible)
        {
            ViewField fld = null;

            foreach (ViewField f in model.Items)
            {
                if (f.Name.Equals(field.Name))
                    fld = f;
            }

            if (fld == null)
            {
                fld = new ViewField();
                fld.Name = field.Name;
                fld.Caption = fld.Name;
                // Convert the predefined width to pixel width:
                Int32 len = field.DefinedSize;
                // Width is 8 pixels per character, with at least enough room for the name and at
                // most 250. Example: DefinedSize 10 and name "Dept" gives 80, which is above 32,
                // so the width is 80. DefinedSize 0 and name "Amount" gives 0, raised to 48.
                // DefinedSize 50 gives 400, capped to 250.
                if (len > 300) len = 300;
                Int32 width = 8 * len;
                if (width < 8 * fld.Name.Length) width = 8 * fld.Name.Length;
                if (width > 250) width = 250;

                fld.Width = width;
                fld.FilterFrom = "";
                fld.FilterTo = "";
                fld.GroupBy = false;
                fld.SortMethod = ViewStructure.SortTypesEnum.None;
                fld.Summarize = false;
                fld.Visible = bVisible;

                model.Items.Add(fld);
            }

            // Gather additional information about the field
            fld.SearchType = ReportFilterController.SearchType(fld.Name, "");
            // Each schema type maps to both a FieldType and a CLR DataType. Every type other than
            // the four listed falls back to TypeUpper with String.
            switch (field.DataType)
            {
                case ReportViewFilterModel.DataTypeEnum.Decimal:
                    fld.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeDecimal;
                    fld.DataType = typeof(Double);
                    break;
                case ReportViewFilterModel.DataTypeEnum.Integer:
                    fld.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeInteger;
                    fld.DataType = typeof(Int32);
                    break;
                case ReportViewFilterModel.DataTypeEnum.Boolean:
                    fld.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
                    fld.DataType = typeof(Boolean);
                    break;
                case ReportViewFilterModel.DataTypeEnum.Date:
                    fld.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeDate;
                    fld.DataType = typeof(DateTime);
                    break;
                default:
                    fld.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeUpper;
                    fld.DataType = typeof(String);
                    break;
            }

            // ReportFilterController can override the FieldType chosen from the schema. DataType
            // is re-synced only when the override is TypeBoolean. Any other override, such as
            // TypePhone, leaves the DataType taken from the schema.
            fld.FieldType = ReportFilterController.FieldType(fld.Name, "", fld.FieldType);
            if (fld.FieldType == ReportViewFilterModel.FieldTypeEnum.TypeBoolean) fld.DataType = typeof(Boolean);
            fld.IsRange = ReportFilterController.IsRange(fld.Name, "");
            // Only names longer than 11 characters that start with "Internal ID" are flagged, so a
            // column named exactly "Internal ID" is not. Flagged fields are left out of the
            // free-text search in BuildViewFilter.
            if (fld.Name.Length > 11)
                if (fld.Name.Substring(0, 11).Equals("Internal ID"))
                    fld.InternalID = true;
        }

        public static System.Data.DataView View(ViewStructure model, DateTime LogonDate)
        {
            DataTable dataTable = new DataTable();

            string query = SQL(model, LogonDate);

            Recordset rs = new Recordset();
            rs.Open(query, Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            try
            {
                OleDbDataAdapter adapter = new OleDbDataAdapter();
                // This Fill overload reads the ADO recordset underneath rs into the DataTable,
                // creating columns from the recordset's fields.
                adapter.Fill(dataTable, rs.BaseRecordset);
            }
            catch { }

            rs.Close();
            DataView view = new DataView(dataTable);
            // This filter runs on the rows already loaded, on top of the SQL WHERE clause. An
            // empty string leaves every row visible.
            view.RowFilter = BuildViewFilter(model, LogonDate);
            return view;
        }

        /// <summary>
        /// The single search text is tried against every non-internal field and the matches are
        /// joined with OR. String fields use LIKE with wildcards on both sides. Int32 fields are
        /// included only when the text parses as a number. DateTime fields match the whole day of
        /// the parsed date. Boolean and Double fields never match. Example: ViewFilter "12" with
        /// string field Name and Int32 field Qty yields "[Name] LIKE '%12%' OR [Qty] = 12".
        /// </summary>
        private static string BuildViewFilter(ViewStructure model, DateTime LogonDate)
        {
            StringBuilder viewFilter = new StringBuilder();
            if (!string.IsNullOrEmpty(model.ViewFilter))
            {
                foreach (ViewField field in model.Items)
                {
                    if (!field.InternalID)
                    {
                        if (field.DataType == typeof(string))
                        {
                            // Phone fields search with PhoneFormat.FormatPhone applied to the
                            // text. When that returns empty, the field is skipped rather than
                            // matched against the raw text.
                            if (field.FieldType == ReportViewFilterModel.FieldTypeEnum.TypePhone)
                            {
                                string filterValue = PhoneFormat.FormatPhone(model.ViewFilter);
                                if (!string.IsNullOrEmpty(filterValue))
                                {
                                    if (viewFilter.Length > 0) viewFilter.Append(" OR ");
                                    viewFilter.Append("[");
                                    viewFilter.Append(field.Name);
                                    viewFilter.Append("] LIKE '%");
                                    viewFilter.Append(Conn.SQLStr(filterValue));
                                    viewFilter.Append("%'");
                                }
                            }
                            else
                            {
                                if (viewFilter.Length > 0) viewFilter.Append(" OR ");
                                viewFilter.Append("[");
                                viewFilter.Append(field.Name);
                                viewFilter.Append("] LIKE '%");
                                viewFilter.Append(Conn.SQLStr(model.ViewFilter));
                                viewFilter.Append("%'");
                            }
                        }
                        else if (field.DataType == typeof(Int32))
                        {
                            Decimal numeric = 0;
                            if (Decimal.TryParse(model.ViewFilter, out numeric))
                            {
                                if (viewFilter.Length > 0) viewFilter.Append(" OR ");
                                viewFilter.Append("[");
                                viewFilter.Append(field.Name);
                                viewFilter.Append("] = ");
                                viewFilter.Append(model.ViewFilter);
                            }
                        }
                        else if (field.DataType == typeof(DateTime))
                        {
                            DateTime dateValue;
                            if (DateTime.TryParse(model.ViewFilter, out dateValue))
                            {
                                if (viewFilter.Length > 0) viewFilter.Append(" OR ");
                                viewFilter.Append("([");
                                viewFilter.Append(field.Name);
                                viewFilter.Append("] >= '");
                                // ToShortDateString uses the current culture's format, and the
                                // upper bound of 11:59 PM spans the day up to that minute.
                                viewFilter.Append(dateValue.ToShortDateString());
                                viewFilter.Append("' and [");
                                viewFilter.Append(field.Name);
                                viewFilter.Append("] <= '");
                                viewFilter.Append(dateValue.ToShortDateString() + " 11:59 PM");
                                viewFilter.Append("')");
                            }
                        }
                    }
                }
            }

            return viewFilter.ToString();
        }

        /// <summary>
        /// Hidden items are still selected, after the visible ones. That keeps them in the
        /// DataTable, so RowFilter and any code reading the rows can use them. The flag named first
        /// turns true once a column has been written and means a comma is needed before the next
        /// one.
        /// </summary>
        private static string SQL(ViewStructure model, DateTime LogonDate)
        {
            StringBuilder sql = new StringBuilder();
            sql.Append("SELECT ");
            Boolean first = false;
            foreach (ViewField f in model.Items)
            {
                if (f.Visible)
                {
                    if (first) sql.Append(", ");
                    sql.Append("[");
                    sql.Append(f.Name);
                    sql.Append("]");
                    first = true;
                }
            }
            foreach (ViewField f in model.Items)
            {
                if (!f.Visible)
                {
                    if (first) sql.Append(", ");
                    sql.Append("[");
                    sql.Append(f.Name);
                    sql.Append("]");
                    first = true;
                }
            }

            sql.Append(" FROM ");
            sql.Append(model.Source);

            // The WHERE clause comes from the per-field filters that ReportFilterController builds
            // with LogonDate. It is omitted when that filter is empty.
            string filter = ReportFilterController.Filter(model, LogonDate);
            if (!string.IsNullOrEmpty(filter))
            {
                sql.Append(" WHERE ");
                sql.Append(filter);
            }

            string strOrder = Order(model);
            if (!string.IsNullOrEmpty(strOrder))
            {
                sql.Append(" ORDER BY ");
                sql.Append(strOrder);
            }

            return sql.ToString();
        }

        /// <summary>
        /// Sort keys follow the order of Items, not the order in which sorts were chosen. Items
        /// with any other SortMethod add nothing. Example: A Ascending then B Descending gives
        /// "[A], [B] DESC".
        /// </summary>
        private static string Order(ViewStructure model)
        {
            StringBuilder order = new StringBuilder();
            foreach (ViewField f in model.Items)
            {
                switch (f.SortMethod)
                {
                    case ViewStructure.SortTypesEnum.Ascending:
                        if (order.Length > 0) order.Append(", ");
                        order.Append("[");
                        order.Append(f.Name);
                        order.Append("]");
                        break;
                    case ViewStructure.SortTypesEnum.Descending:
                        if (order.Length > 0) order.Append(", ");
                        order.Append("[");
                        order.Append(f.Name);
                        order.Append("] DESC");
                        break;
                }
            }
            return order.ToString();
        }
    }
}
