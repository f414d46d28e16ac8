using SolveTia.Models;
using SolveTia.SQLControllers;

namespace SolveTia.ViewModels
{
    /// <summary>
    /// The page of one dispatch, opened from the dispatch and purchase-order lists.
    /// </summary>
    public class DispatchViewModel : PageViewModel
    {
        private DispatchModel _Dispatch;
        public DispatchModel Dispatch { get { return _Dispatch; } set { _Dispatch = value; NotifyPropertyChanged("Dispatch"); } }

        public void Load(string DispatchNo)
        {
            Dispatch = DispatchController.Load(DispatchNo);
        }
    }
}
