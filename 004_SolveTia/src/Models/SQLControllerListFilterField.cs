namespace SolveTia.Models
{
    public class SQLControllerListFilterField
    {
        private BaseModel.SchemaValueEnum _field = BaseModel.SchemaValueEnum.NA;
        /// <summary>
        /// Column
        /// </summary>
        public BaseModel.SchemaValueEnum Field
        {
            get { return _field; }
            // Setting Field also overwrites FieldName from the schema value, so assign FieldName
            // after Field when a custom name is needed.
            set { _field = value; FieldName = BaseModel.DBNameFromSchemaValue(value); }
        }

        /// <summary>
        /// Field name
        /// </summary>
        public string FieldName { get; set; }

        public enum CompareMethodEnum
        {
            /// <summary>
            /// (=)
            /// </summary>
            Normal,

            /// <summary>
            /// (LIKE)
            /// </summary>
            Partial,

            /// <summary>
            /// Upper Lower Bounds
            /// </summary>
            ContainsValue

        }

        /// <summary>
        /// =, like or contains
        /// </summary>
        public CompareMethodEnum CompareMethod { get; set; }

        /// <summary>
        /// Value, Lower Bounds
        /// </summary>
        public object ValueLBound { get; set; }

        /// <summary>
        /// Upper Bounds (null for Normal & Partial)
        /// </summary>
        public object ValueUBound { get; set; }

        /// <summary>
        /// Filters sharing a number are one OR group; groups of different numbers are joined with
        /// AND, lowest first, as in the example below.
        /// </summary>
        int _orGroup = 0;
        /// <summary>
        /// OR grouping, lowest to highest number
        /// Example:  Customer Name and ContactEmail or alternateEmail
       ///    0 CustomerName  =X
        ///   1 Contact Email =X
        ///   1 Alternat Email =X
        /// </summary>
        public int ORGroup
        {
            get { return _orGroup; }
            set { _orGroup = value;  }
        }
  
    }
}
