/*
 * Holds one requested service on a dispatch: its code, description and an integer EstimatedTime.
 * DispatchModel.TotalEstimatedTime does not sum this value on its own.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class DispatchServiceRequestModel : BaseModel
    {
        private string _Code;
        public string Code { get { return _Code; } set { _Code = value; NotifyPropertyChanged("Code"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private int _EstimatedTime;
        public int EstimatedTime { get { return _EstimatedTime; } set { _EstimatedTime = value; NotifyPropertyChanged("EstimatedTime"); } }
    }
}
