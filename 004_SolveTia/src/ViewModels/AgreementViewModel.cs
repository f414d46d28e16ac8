using SolveTia.Models;
using SolveTia.SQLControllers;

namespace SolveTia.ViewModels
{
    /// <summary>
    /// The page of one service agreement, opened from the agreement list.
    /// </summary>
    public class AgreementViewModel : PageViewModel
    {
        private AgreementModel _Agreement;
        public AgreementModel Agreement { get { return _Agreement; } set { _Agreement = value; NotifyPropertyChanged("Agreement"); } }

        public void Load(string CustNo, string LocNo, string AgreementNo)
        {
            Agreement = AgreementController.Load(CustNo, LocNo, AgreementNo);
        }
    }
}
