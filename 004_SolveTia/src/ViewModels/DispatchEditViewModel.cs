using System;
using System.Collections.Generic;
using SolveTia.Models;
using SolveTia.SQLControllers;

namespace SolveTia.ViewModels
{
    /// <summary>
    /// The edit page of one tech's task on a dispatch, shown beside the dispatch board's map. A change
    /// marks the page Modified; the board writes the modified task itself.
    /// </summary>
    public class DispatchEditViewModel : PageViewModel
    {
        private DispatchModel _Dispatch;
        public DispatchModel Dispatch { get { return _Dispatch; } set { _Dispatch = value; NotifyPropertyChanged("Dispatch"); } }

        private DispatchTaskModel _DispatchTask;
        public DispatchTaskModel DispatchTask { get { return _DispatchTask; } set { _DispatchTask = value; NotifyPropertyChanged("DispatchTask"); } }

        private bool _Modified;
        public bool Modified { get { return _Modified; } set { _Modified = value; NotifyPropertyChanged("Modified"); } }

        private List<EmployeeModel> _Techs = new List<EmployeeModel>();
        public List<EmployeeModel> Techs { get { return _Techs; } set { _Techs = value; NotifyPropertyChanged("Techs"); } }

        private List<DispatchStatusCodeModel> _StatusCodes = new List<DispatchStatusCodeModel>();
        public List<DispatchStatusCodeModel> StatusCodes { get { return _StatusCodes; } set { _StatusCodes = value; NotifyPropertyChanged("StatusCodes"); } }

        /// <summary>
        /// The tech of the task; assigning one marks the page modified.
        /// </summary>
        public string Tech
        {
            get { return DispatchTask == null ? null : DispatchTask.Tech; }
            set
            {
                if (DispatchTask == null) return;
                DispatchTask.Tech = value;
                Modified = true;
                NotifyPropertyChanged("Tech");
            }
        }

        /// <summary>
        /// Loads the dispatch and picks the task whose counter is given; with no match, the first task.
        /// SaveAction isn't kept: the board writes a modified task itself (it reads Modified).
        /// </summary>
        public void Load(string DispatchNo, string TechCounter, Action<DispatchTaskModel> SaveAction)
        {
            Dispatch = DispatchController.Load(DispatchNo);
            DispatchTask = Dispatch.Tasks.Find(t => t.EntryID == TechCounter) ?? (Dispatch.Tasks.Count > 0 ? Dispatch.Tasks[0] : null);
            Modified = false;
            NotifyPropertyChanged("Tech");
        }

        /// <summary>
        /// Schedules the task for the given date and time.
        /// </summary>
        public void AssignPromisedDate(DateTime date)
        {
            if (DispatchTask == null) return;
            DispatchTask.Scheduled = date;
            Modified = true;
        }
    }
}
