/*
 * Holds one task of a dispatch: its task key and name, the assigned tech, status, scheduled time,
 * estimate, completion and sent-to-mobile flags, its item list, and the history of techs on it.
 * Tech and TechName, like Task and TaskName, are stored separately and are not kept in step by
 * this class.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class DispatchTaskModel : BaseModel
    {
        /// <summary>
        /// A bool here, whereas DispatchModel.Complete is a nullable DateTime; the two are not
        /// linked.
        /// </summary>
        private bool _Complete;
        public bool Complete { get { return _Complete; } set { _Complete = value; NotifyPropertyChanged("Complete"); } }
        private string _Dispatch;
        public string Dispatch { get { return _Dispatch; } set { _Dispatch = value; NotifyPropertyChanged("Dispatch"); } }
        private string _EntryID;
        public string EntryID { get { return _EntryID; } set { _EntryID = value; NotifyPropertyChanged("EntryID"); } }
        private decimal _EstimatedToComplete;
        public decimal EstimatedToComplete { get { return _EstimatedToComplete; } set { _EstimatedToComplete = value; NotifyPropertyChanged("EstimatedToComplete"); } }
        /// <summary>
        /// Starts empty. Adding a DispatchTechHistoryModel here does not change Tech or TechName
        /// above.
        /// </summary>
        private List<DispatchTechHistoryModel> _History = new List<DispatchTechHistoryModel>();
        public List<DispatchTechHistoryModel> History { get { return _History; } set { _History = value; NotifyPropertyChanged("History"); } }
        private List<DispatchTaskItemModel> _Items = new List<DispatchTaskItemModel>();
        public List<DispatchTaskItemModel> Items { get { return _Items; } set { _Items = value; NotifyPropertyChanged("Items"); } }
        /// <summary>
        /// Not nullable, so a task never given a time reads DateTime.MinValue rather than null.
        /// </summary>
        private DateTime _Scheduled;
        public DateTime Scheduled { get { return _Scheduled; } set { _Scheduled = value; NotifyPropertyChanged("Scheduled"); } }
        private bool _SentToMobile;
        public bool SentToMobile { get { return _SentToMobile; } set { _SentToMobile = value; NotifyPropertyChanged("SentToMobile"); } }
        /// <summary>
        /// A string, not a DispatchStatusCodeModel, so it is not checked against any list of status
        /// codes here.
        /// </summary>
        private string _Status;
        public string Status { get { return _Status; } set { _Status = value; NotifyPropertyChanged("Status"); } }
        private string _Task;
        public string Task { get { return _Task; } set { _Task = value; NotifyPropertyChanged("Task"); } }
        private string _TaskName;
        public string TaskName { get { return _TaskName; } set { _TaskName = value; NotifyPropertyChanged("TaskName"); } }
        private string _Tech;
        public string Tech { get { return _Tech; } set { _Tech = value; NotifyPropertyChanged("Tech"); } }
        private string _TechName;
        public string TechName { get { return _TechName; } set { _TechName = value; NotifyPropertyChanged("TechName"); } }
    }
}
