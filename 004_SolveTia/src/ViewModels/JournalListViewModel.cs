/*
 * Loads a journal list through JournalListController using a caller-supplied SQL filter string,
 * tracks the selected row, and offers commands to close the view or recall the selected
 * transaction through Dispatcher. Setting Selected also raises change notifications for IsSelected
 * and IsSelectedOpacity, so bindings on those derived values refresh with it.
 */
using SolveTia.Models;
using SolveTia.SQLControllers;

namespace SolveTia.ViewModels
{
    public class JournalListViewModel : BaseViewModel
    {
        JournalListModel _model = null;
        JournalListItemModel _selected = null;

        public JournalListModel Model
        {
            get
            {
                return _model;
            }
            set
            {
                _model = value;
                NotifyPropertyChanged("Model");
            }
        }

        public JournalListViewModel(string SQLFilters)
        {
            // The filter string goes to the controller unchanged, and the result is assigned
            // through the Model setter so the change notification fires.
            Model = JournalListController.LoadFromCustomQuery(SQLFilters);
        }

        public JournalListItemModel Selected
        {
            get
            {
                return _selected;
            }
            set
            {
                _selected = value;
                NotifyPropertyChanged("Selected");
                // IsSelected and IsSelectedOpacity have no setters, so bound UI would show stale
                // state unless they are notified here.
                NotifyPropertyChanged("IsSelected");
                NotifyPropertyChanged("IsSelectedOpacity");
            }
        }

        public bool IsSelected
        {
            get
            {
                if (Selected == null)
                    return false;
                else
                    return true;
            }
        }

        public decimal IsSelectedOpacity
        {
            get
            {
                // No selection gives 0.6 opacity for a dimmed look, and any selection gives full
                // 1.0.
                if (Selected == null)
                    return new decimal(.6);
                else
                    return new decimal(1.0);
            }
        }

        public System.Windows.Input.ICommand CloseCommand
        {
            get
            {
                // A new command object is built on each read of the property.
                return new MvvmFramework.MvvmRelayCommand(DoCloseOperation);
            }
        }

        public void DoCloseOperation()
        {
            Dispatcher.Close();
        }

        public System.Windows.Input.ICommand OpenSelectedCommand
        {
            get
            {
                return new MvvmFramework.MvvmRelayCommand(DoOpenSelectedOperation);
            }
        }

        public void DoOpenSelectedOperation()
        {
            // With no selection the command does nothing, so invoking it before a row is picked
            // has no effect.
            if (_selected != null)
            {
                Dispatcher.DoOperation(MvvmFramework.DispatcherOperations.RecallTransaction, _selected.TransID);
            }
        }
    }
}
