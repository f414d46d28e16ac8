/*
 * Keeps one static Changed flag, shared by every instance; setting it notifies nothing.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class SchemaBaseModel : BaseModel
    {
        public static bool Changed { get; set; }
    }
}
