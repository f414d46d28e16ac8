namespace SolveTia.Models
{
    public class SQLControllerListSortField
    {
       /// <summary>
        /// Column
        /// </summary>
        public BaseModel.SchemaValueEnum Field
        {
            // Write-only: the enum is not kept, only the name derived from it, so reading back
            // needs FieldName.
            set { FieldName = BaseModel.DBNameFromSchemaValue(value); }
        }

        /// <summary>
        /// Field name
        /// </summary>
        public string FieldName { get; set; }

        /// <summary>
        /// Descending or Ascending
        /// </summary>
        public bool Descending { get; set; }

    }
}
