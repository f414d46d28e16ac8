/*
 * Wraps a parameterless action and an optional predicate as an ICommand, so a binding can run the
 * action and ask whether it may run; an event-args type carries an operation and a parameter.
 */
using System;
using System.Runtime.CompilerServices;
using System.Windows.Input;

namespace SolveTia.MvvmFramework
{

    public class OperationEvengArgs : EventArgs
    {
        public DispatcherOperations operation;
        public object param;
    }

    public class MvvmRelayCommand : ICommand, IDisposable
    {
        Func<bool> _canExecute;
        Action _execute;

        public MvvmRelayCommand(Action execute)
            : this(execute, null)
        {

        }

        public MvvmRelayCommand(Action execute, Func<bool> canExecute)
        {
            _execute = execute;
            _canExecute = canExecute;
        }

        public event EventHandler CanExecuteChanged;

        public bool CanExecute(object parameter)
        {
            // With no predicate the command is always enabled, and the parameter is ignored either
            // way.
            return _canExecute == null ? true : _canExecute();
        }

        public bool CanExecute()
        {
            return CanExecute(null);
        }

        public void Execute(object parameter)
        {
            // Execute checks CanExecute again, so a call made while disabled does nothing.
            if (this.CanExecute(parameter))
            {
                _execute();
            }
        }

        public void Execute()
        {
            Execute(null);
        }


        /// <summary>
        /// CanExecuteChanged fires only from here, so callers must call this whenever the
        /// predicate's inputs change.
        /// </summary>
        public void RaiseCanExecuteChanged()
        {
            if (this.CanExecuteChanged != null)
                this.CanExecuteChanged(this, EventArgs.Empty);
        }

        public void Dispose()
        {
            Dispose(true);
        }

        protected virtual void Dispose(bool disposing)
        {
            if (disposing)
            {
                // Clearing both delegates releases whatever objects they capture.
                _execute = null;
                _canExecute = null;
            }
        }
    }
}
