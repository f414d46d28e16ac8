/***
 *
 *    ViewDispatcher - Interactive View Interface Operations
 *
 */

// Access to WPF Application Reference
using System;
using System.Windows;
using SolveTia.ViewModels;

namespace SolveTia.MvvmFramework
{
    // Dispatcher Operations Enumeration
    public enum DispatcherOperations
    {
        /// <summary>
        /// The enum values are numbered explicitly from 0 to 3, and DoOperation is the only member
        /// here that takes them.
        /// </summary>
        PrintTaxItemList = 0,
        PrintWageItemList = 1,
        PrintAddDedItemList = 2,

        RecallTransaction = 3,
    }

    // View Dispatcher Declaration
    public interface IViewDispatcher
    {
        // Methods
        void Close();

        void ReportError(string Error, string Details);
        bool DialogYesNo(string Caption, string Details);

        void ShowDialog(BaseViewModel viewmodel);
        /// <summary>
        /// The second overloads of ShowDialog and Show also take an OperationEventHandler, the same
        /// delegate type as the OperationEvent event below.
        /// </summary>
        void ShowDialog(BaseViewModel viewmodel, OperationEventHandler OperationEventTarget);

        void Show(BaseViewModel viewmodel);
        void Show(BaseViewModel viewmodel, OperationEventHandler OperationEventTarget);

        /// <summary>
        /// Because param is typed object, the signature does not tie a value type to any operation.
        /// </summary>
        void DoOperation(DispatcherOperations operation, object param);

        // Events
        event OperationEventHandler OperationEvent;

        // Properties
        object NavigationFrame { get; set; }
        /// <summary>
        /// These are typed object, so this interface takes no dependency on concrete view types.
        /// </summary>
        object NavigationBorder { get; set; }

        // Methods
        void NavigateBegin(PageViewModel viewmodel);

        /// <summary>
        /// The navigation methods take PageViewModel, while Show and ShowDialog accept any
        /// BaseViewModel.
        /// </summary>
        void NavigateTo(PageViewModel viewmodel);
        void NavigateBack();

        // Dispatch
        void ExecuteOnDispatcherThread(Action action);
        /// <summary>
        /// Nothing in this signature ties parameter's type to T.
        /// </summary>
        void ExecuteOnDispatcherThread<T>(Action<T> action, object parameter);

        // Properties
        bool IsLoaded { get; set; }
        bool IsPageActive { get; set; }

        BaseViewModel ViewModelRoot { get; set; }
    }

    // Operation Event Handler
    public delegate void OperationEventHandler(object sender, OperationEvengArgs e);
}
