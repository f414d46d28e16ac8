using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class ReportViewActivityFieldsModel : BaseModel
    {
        private List<ReportViewActivityFieldModel> _Fields = new List<ReportViewActivityFieldModel>();
        public List<ReportViewActivityFieldModel> Fields { get { return _Fields; } set { _Fields = value; NotifyPropertyChanged("Fields"); } }

        // METHOD Value(object) → string
    }
}
