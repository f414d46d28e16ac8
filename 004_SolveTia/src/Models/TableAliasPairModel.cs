/*
 * Pairs a table name with its alias, inheriting from BaseModel.
 */
namespace SolveTia.Models
{
    public class TableAliasPairModel : BaseModel
    {
        public string Table { get; set; }
        public string Alias { get; set; }
    }
}
