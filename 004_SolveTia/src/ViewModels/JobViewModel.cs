using SolveTia.Models;
using SolveTia.SQLControllers;

namespace SolveTia.ViewModels
{
    /// <summary>
    /// The page of one job, opened from the job and purchase-order lists.
    /// </summary>
    public class JobViewModel : PageViewModel
    {
        private JobModel _Job;
        public JobModel Job { get { return _Job; } set { _Job = value; NotifyPropertyChanged("Job"); } }

        public void Load(string JobID)
        {
            Job = JobController.Load(JobID);
        }
    }
}
