using SolveTia.EventRouting.Events;
using SolveTia.MvvmFramework;
using SolveTia.Models;
using System.Windows;
using System.Windows.Input;
using System.Collections.Generic;

namespace SolveTia.ViewModels
{
    /// <summary>
    /// base view model for ESC pages
    /// </summary>
    public class PageViewModel : BaseViewModel
    {

        /// <summary>
        /// initialize an empty instance of a PageViewModel
        /// </summary>
        public PageViewModel()
        {
        }

        public virtual void Initialize()
        {
        }
        #region Commands

        /// <summary>
        /// Defaults to true, so every page offers back navigation unless a derived page turns it
        /// off.
        /// </summary>
        private bool canGoBack = true;

        /// <summary>
        /// property that controls display/accessibility to the GoBackCommand
        /// </summary>
        public bool CanGoBack
        {
            get { return canGoBack; }
            set { canGoBack = value; }
        }

        /// <summary>
        /// command when is pressed should perform the back navigation action
        /// </summary>
        public ICommand GoBackCommand
        {
            get
            {
                // A new command object is returned on every read, so it holds no state between
                // uses.
                return new MvvmRelayCommand(() =>
                   {
                       //call navigate back
                       Dispatcher.NavigateBack();
                   });
            }
        }

        /// <summary>
        /// Loaded Command - 
        /// this command should call base.Loaded if overrided,
        /// to ensure ehndlers are connected - look at CompanyViewModel
        /// </summary>
        public override ICommand Loaded
        {
            get
            {
                // Each read of this property builds a new command, so the handler is attached once
                // per execution; a Loaded that runs twice without Closed subscribes the same
                // handler twice and each activity is then forwarded twice.
                return new MvvmRelayCommand(() => { Handler.ActivityEvent += Handler_ActivityEvent; });
            }
        }

        /// <summary>
        /// global Edit Command
        /// </summary>
        public virtual ICommand EditCommand
        {
            get
            {
                return new MvvmRelayCommand(() => { });
            }
        }

        // <summary>
        /// global Copy Command
        /// </summary>
        public ICommand CopyCommand
        {
            get
            {
                // The bound string goes to the clipboard as is; a null value is passed through to
                // Clipboard.SetText unchanged.
                return new MvvmRelayCommand<string>(value => {System.Windows.Clipboard.SetText(value);});

            }
        }

        #endregion
        #region bridge methods to allow raising of activity events by derived classes to parent classes
        /// <summary>
        /// local event handler for routing activity events and calls method to forward request
        /// </summary>
        /// <param name="sender">sender object</param>
        /// <param name="e">the report view activity</param>
        private void Handler_ActivityEvent(object sender, ReportViewActivityModel e)
        {
            //call the method to forward request
            ActivityEventRaised(e);
        }

        /// <summary>
        /// method to forward the call to the parent class if derived types
        /// needs to be overrided in derived types that need this functionality
        /// </summary>
        /// <param name="e">the ReportViewActivityModel object containing required data</param>
        public virtual void ActivityEventRaised(ReportViewActivityModel e)
        {
            //check if this viewmodel is a derived type, if so 
            //bind the parent, if not do nothing
            if (Dispatcher != null && Dispatcher.ViewModelRoot != null)
            {
                //get a reference to the root viewmodel
                PageViewModel parent = Dispatcher.ViewModelRoot as PageViewModel;

                //bind to the parent
                if (parent != null)
                    parent.ActivityEventRaised(e);
            }
        }

        /// <summary>
        /// command for executing the user's selected activity from the available selected activities
        /// </summary>
        public ICommand SelectedItemActivityCommand
        {
            get
            {
                // The popup is closed before the activity is raised, so whatever the activity
                // triggers runs with the popup already shut.
                return new MvvmRelayCommand<ReportViewActivityModel>(activity =>
                    {
                        //close the SelectedActivitiesPopup window
                        IsSelectedActivitiesPopupOpen = false;

                        //send the activity back to where its sourced
                        Handler.RaiseActivity(activity);
                    });
            }
        }

        /// <summary>
        /// collection of available selected activities presented to the 
        /// users when they click on the detail button in a ReportView control
        /// </summary>
        public List<ReportViewActivityModel> SelectedItemActivities
        {
            get { return _selectedItemActivities; }
            set
            {
                _selectedItemActivities = value;
                NotifyPropertyChanged("SelectedItemActivities");
            }
        }
        /// <summary>
        /// Starts as an empty list rather than null so bindings have something to enumerate before
        /// the first assignment.
        /// </summary>
        private List<ReportViewActivityModel> _selectedItemActivities = new List<ReportViewActivityModel>();

        /// <summary>
        /// bool controlling the search display PopUp open state
        /// </summary>
        public bool IsSelectedActivitiesPopupOpen
        {
            get { return _isSelectedActivitiesPopupOpen; }
            set { _isSelectedActivitiesPopupOpen = value; NotifyPropertyChanged("IsSelectedActivitiesPopupOpen"); }
        }
        private bool _isSelectedActivitiesPopupOpen = false;

        /// <summary>
        /// Closed Command - 
        /// this command should call base.Closed if overrided,
        /// to ensure ehndlers are disconnected - look at CompanyViewModel
        /// </summary>
        public override ICommand Closed
        {
            get
            {
                // Detaches the handler added by Loaded; an override of Closed that skips this
                // leaves the page subscribed to Handler after it closes.
                return new MvvmRelayCommand(() => { Handler.ActivityEvent -= Handler_ActivityEvent; });
            }
        }
        #endregion

        #region async transaction support

        /// <summary>
        /// cancellationtoken source for async transactions
        /// </summary>
        private System.Threading.CancellationTokenSource _cancellationToken;

        /// <summary>
        /// property for exposing the Cancellation source object
        /// </summary>
        public System.Threading.CancellationTokenSource CancellationToken
        {
            // Stays null until BeginAsyncTransaction is called; NavigateTo reads it from the
            // target page, so that page must have begun a transaction first.
            get { return _cancellationToken; }
            set { _cancellationToken = value; }
        }

        /// <summary>
        /// method to Support async operations whilst allowing for cancellation,
        /// call at the begining of any async DispatcherOperation routine
        /// </summary>
        public void BeginAsyncTransaction()
        {
            //initialize a new cancellation token
            CancellationToken = new System.Threading.CancellationTokenSource();
        }

        /// <summary>
        /// method for execute the navigate logic and handling of cancellations
        /// </summary>
        /// <param name="pageViewModel"></param>
        public void NavigateTo(PageViewModel pageViewModel)
        {
            //check for cancelled state
            if (pageViewModel.CancellationToken.IsCancellationRequested)
            {
                // A cancelled load only clears Busy; no navigation happens and nothing else is
                // reported to the user.
                System.Diagnostics.Debug.WriteLine(@"View Loading Cancelled");

                //set busy to false
                Busy = false;
            }
            else
                if (!pageViewModel.CancellationToken.IsCancellationRequested)
            {
                //navigate
                Dispatcher.ExecuteOnDispatcherThread(() => Dispatcher.NavigateTo(pageViewModel));
            }
        }
        #endregion

        #region accounting properties
        public bool Accounting
        {
            get
            {
                // Only the ESC package value counts as accounting mode; every other package value,
                // including ones added later, gives false.
                switch (SolveTia.ESCBase.ESCBase.Properties.AcctPackageInt)
                {
                    case PropertiesModel.AcctPackageEnum.ESC:
                        return true;
                    default:
                        return false;
                }
            }
        }
        #endregion
    }
}
