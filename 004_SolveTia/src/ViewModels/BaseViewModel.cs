/*
 * Base for the program's view models. It adds error reporting through an injected dispatcher, a
 * busy flag and error text that raise change notifications, overridable no-op Loaded and Closed
 * commands, and a legacy-mode flag read from shared properties.
 */
using SolveTia.Models;
using SolveTia.MvvmFramework;

using System.Diagnostics;
using System.Windows.Input;

namespace SolveTia.ViewModels
{
    public abstract class BaseViewModel : BaseModel
    {
        private string _errorMessage = "";
        private bool _busy = false;
        public IViewDispatcher Dispatcher { get; set; }
        public bool DialogResult { get; set; }
        public void ReportError(string Error, string Details)
        {
            // Dispatcher must be assigned before this is called.
            Dispatcher.ReportError(Error, Details);
        }
        public string ErrorMessage { get { return _errorMessage; } set { _errorMessage = value; NotifyPropertyChanged("ErrorMessage"); } }
        public bool Busy { get { return _busy; } set { _busy = value; Debug.Print("Busy " + Busy.ToString()); NotifyPropertyChanged("Busy"); } }
        /// <summary>
        /// Each get builds a new command that does nothing.
        /// </summary>
        public virtual ICommand Loaded { get { return new MvvmRelayCommand(() => { }); } }
        public virtual ICommand Closed { get { return new MvvmRelayCommand(() => { }); } }
        public bool LegacyMode { get { if(ESCBase.ESCBase.Properties!=null)return ESCBase.ESCBase.Properties.LegacyMode;else return false; } }
    }
}
