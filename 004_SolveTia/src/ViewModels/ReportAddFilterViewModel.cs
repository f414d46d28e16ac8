/*
 * Builds the list of fields a user can pick as report filters and turns the picks into filter
 * definitions. The SQL constructor extracts table-alias pairs from the query. Tables whose names
 * contain VIEW supply fields through ViewSchemaController; the others are matched against a schema
 * loaded lazily once from an XML resource, skipping obsolete, memo and binary fields. Fields whose
 * upper-cased alias is in ExcludeFilters are removed at the end, while the other constructor takes
 * a ready field list. SelectedFilters maps the ticked fields into ReportViewFilterModel entries,
 * and Select or Cancel set DialogResult and close.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using SolveTia.Models;
using System.Windows.Input;
using SolveTia.MvvmFramework;
using SolveTia.SQLControllers;
using SolveTia.Controllers;


namespace SolveTia.ViewModels
{
    public class ReportAddFilterViewModel : BaseViewModel
    {
        private List<ViewSchemaFieldModel> _fields = new List<ViewSchemaFieldModel>();
        private ViewSchemaFieldModel _Selected = null;


        public ReportAddFilterViewModel(string SQL, List<string> ExcludeFilters)
        {
            SchemaDatabaseModel schemaDb = null;

            List<TableAliasPairModel> tables = ParseSQLController.ExtractTablesFromSQL(SQL);
            foreach (TableAliasPairModel table in tables)
            {
                // The table name is upper-cased first, so a name containing VIEW in any letter
                // case goes to the else branch.
                if (table.Table.ToUpper().IndexOf("VIEW") == -1)
                {
                    // The schema resource is loaded only when the first non-view table is met and
                    // is reused for the rest.
                    if (schemaDb == null)
                        schemaDb = SchemaController.Load("SchemaResource.dbtables.xml");

                    // The name match is case-sensitive and only the first matching table's fields
                    // are used; an unknown table adds nothing.
                    List<SchemaTableModel> Ltables = schemaDb.Tables.Where(n => n.Name.Equals(table.Table)).ToList();
                    if (Ltables.Count > 0)
                    {
                        foreach (SchemaFieldModel Lfield in Ltables[0].Fields)
                        {                              
                            if (!Lfield.Obsolete && Lfield.FieldType!=SchemaFieldModel.FieldTypeEnum.Memo && Lfield.FieldType!=SchemaFieldModel.FieldTypeEnum.Binary)
                            {
                                ViewSchemaFieldModel field = new ViewSchemaFieldModel();
                                // Name is the bracketed, alias-qualified column that
                                // SelectedFilters uses as FieldName; for example, alias a and
                                // field Code give [a].[Code].
                                field.Name = "[" + table.Alias + "].[" + Lfield.Name + "]";
                                field.Alias = Lfield.Name;
                                field.Description = Lfield.Description;
                                field.Table = Ltables[0].Name;
                                //Remove everything from field description after the first occurrence of " -" if exists
                                int index = field.Description.IndexOf(" -");
                                if (index != -1)
                                    field.Description = field.Description.Substring(0, index);

                                // Decimal, Integer, Boolean and Date map to the matching filter
                                // types, and every other schema type is treated as a string.
                                switch (Lfield.FieldType)
                                {
                                    case SchemaFieldModel.FieldTypeEnum.Decimal:
                                        field.DataType = ReportViewFilterModel.DataTypeEnum.Decimal;
                                        field.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeDecimal;
                                        break;
                                    case SchemaFieldModel.FieldTypeEnum.Integer:
                                        field.DataType = ReportViewFilterModel.DataTypeEnum.Integer;
                                        field.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeInteger;
                                        break;
                                    case SchemaFieldModel.FieldTypeEnum.Boolean:
                                        field.DataType = ReportViewFilterModel.DataTypeEnum.Boolean;
                                        field.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
                                        break;
                                    case SchemaFieldModel.FieldTypeEnum.Date:
                                        field.DataType = ReportViewFilterModel.DataTypeEnum.Date;
                                        field.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeDate;
                                        break;
                                    default:
                                        field.DataType = ReportViewFilterModel.DataTypeEnum.String;
                                        field.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeString;
                                        break;
                                }

                                // An alias longer than six characters that starts with CUSTOM in
                                // any case, followed by an integer, takes its caption from the
                                // custom field definitions of the EQUIP or LOCATION table. Other
                                // tables keep the schema description, as does a null or empty
                                // label. Example: Custom3 reads Items[2].Label.
                                if (field.Alias.Length > 6 && field.Alias.Substring(0, 6).ToUpper().Equals("CUSTOM"))
                                {
                                    int customNumber;
                                    if (int.TryParse(field.Alias.Substring(6), out customNumber))
                                    {
                                        CustomFieldsModel Custom = null;
                                        switch (field.Table.ToUpper())
                                        {
                                            case "EQUIP":
                                                Custom = CustomFieldController.Load(CustomFieldsModel.TableEnum.Equipment);
                                                break;
                                            case "LOCATION":
                                                Custom = CustomFieldController.Load(CustomFieldsModel.TableEnum.Location);
                                                break;
                                        }
                                        if (Custom != null)
                                        {
                                            string cap = Custom.Items[customNumber - 1].Label;
                                            if (!string.IsNullOrEmpty(cap))
                                                field.Description = cap;
                                        }
                                    }
                                }

                                Fields.Add(field);
                            }
                        }
                    }





                }
                else
                {
                    // View fields come ready-made from ViewSchemaController and bypass the
                    // obsolete, type and custom-caption handling above.
                    List<ViewSchemaFieldModel> flds = ViewSchemaController.List(table.Table);
                    foreach (ViewSchemaFieldModel fld in flds)
                    {
                        Fields.Add(fld);
                    }
                }
            }

            // Iterates over a copy so that removing from Fields is allowed. Each alias is
            // upper-cased before the lookup, so an ExcludeFilters entry only matches when written
            // in upper case.
            foreach (ViewSchemaFieldModel field in Fields.ToList())
            {
                if (ExcludeFilters.Contains(field.Alias.ToUpper()))
                    Fields.Remove(field);
            }
        }

        /// <summary>
        /// True when at least one field has a non-empty Table; fields without one do not count.
        /// </summary>
        public bool IsTableColumnVisible
        {
            get {
                bool showTable=false;
                if(Fields.Where(n=>!string.IsNullOrEmpty(n.Table)).ToList().Count>0)
                    showTable=true;
                return showTable;
            }
        }




        /// <summary>
        /// Takes an already built field list, with no schema lookup and no exclusion step.
        /// </summary>
        public ReportAddFilterViewModel(List<ViewSchemaFieldModel> fields)
        {
            Fields = fields;
        }


        public List<ViewSchemaFieldModel> Fields
        {
            get { return _fields; }
            set { _fields = value; NotifyPropertyChanged("Fields"); }
        }

        public ViewSchemaFieldModel Selected
        {
            get { return _Selected; }
            set { _Selected = value; NotifyPropertyChanged("Selected"); }
        }

        /// <summary>
        /// Builds a new list on each read. Every ticked field becomes a range filter named by Name
        /// and captioned by Description, and its type is refined by
        /// ReportFilterController.FieldType from the alias and table. A TypeReasonRejected result
        /// is the one case switched to a single-value filter.
        /// </summary>
        public List<ReportViewFilterModel> SelectedFilters
        {
            get
            {
                //Get the filter to return back
                //description / datatype / fieldtype
                List<ReportViewFilterModel> filters = new List<ReportViewFilterModel>();
                foreach (ViewSchemaFieldModel field in Fields)
                {
                    ReportViewFilterModel model;
                    if (field.IsSelected)
                    {
                        model = new ReportViewFilterModel() { FieldName = field.Name, Caption = field.Description, DataType = field.DataType, FieldType = field.FieldType, IsRange = true };
                        model.FieldType = ReportFilterController.FieldType(field.Alias, field.Table, model.FieldType);
                        switch (model.FieldType)
                        {
                            case ReportViewFilterModel.FieldTypeEnum.TypeReasonRejected:
                                model.IsRange = false;
                                break;                            
                        }
                        filters.Add(model);
                    }
                }
                return filters;
            }
        }

        #region SelectCommand
        public ICommand SelectCommand
        {
            get { return new MvvmRelayCommand(this.DoSelect); }
        }

        /// <summary>
        /// Sets DialogResult true before closing, while DoCancel sets it false, so the two exits
        /// can be told apart.
        /// </summary>
        public void DoSelect()
        {
            DialogResult = true;
            Dispatcher.Close();
        }
        #endregion


        #region CancelCommand
        public ICommand CancelCommand
        {
            get { return new MvvmRelayCommand(this.DoCancel); }
        }

        public void DoCancel()
        {
            DialogResult = false;
            Dispatcher.Close();
        }
        #endregion


    }

}
