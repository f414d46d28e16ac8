using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class ReportViewActivityFieldsModel : BaseModel
    {
        private List<ReportViewActivityFieldModel> _Fields = new List<ReportViewActivityFieldModel>();
        public List<ReportViewActivityFieldModel> Fields { get { return _Fields; } set { _Fields = value; NotifyPropertyChanged("Fields"); } }

        /// <summary>
        /// The value of the field of the given parameter type; empty when the set has none.
        /// </summary>
        public string Value(object param)
        {
            foreach (ReportViewActivityFieldModel field in Fields)
                if (field.ParamType.Equals(param)) return field.Value;
            return "";
        }
    }
}
