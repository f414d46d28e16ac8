/*
 * Wraps a delegate and an optional guard as a command that UI elements can bind to, casting the
 * command parameter to T before passing it on.
 */
using System;
using System.Windows.Input;

namespace SolveTia.MvvmFramework
{
    public class MvvmRelayCommand<T> : ICommand, IDisposable
    {
        private Func<T, bool> _canExecute;
        private Action<T> _execute;

        public MvvmRelayCommand(Action<T> execute) : this(execute, null) { }
        public MvvmRelayCommand(Action<T> execute, Func<T, bool> canExecute)
        {
            _execute = execute;
            _canExecute = canExecute;
        }
        public event EventHandler CanExecuteChanged;
        public bool CanExecute(object parameter)
        {
            // Without a guard the command is always executable.
            return (_canExecute == null || _canExecute((T)parameter));
        }
        public bool CanExecute()
        {
            return CanExecute(null);
        }

        public void Execute(object parameter)
        {
            // Execute checks the guard again, so a call made while the command is disallowed does
            // nothing instead of running the action.
            if (CanExecute(parameter))
            {
                _execute((T)parameter);
            }
        }
        public void Execute()
        {
            Execute(null);
        }
        /// <summary>
        /// Bound controls re-query CanExecute when this event fires, so call this after any state
        /// the guard reads has changed.
        /// </summary>
        public void RaiseCanExecuteChanged()
        {
            if (CanExecuteChanged != null) CanExecuteChanged(this, EventArgs.Empty);
        }

        public void Dispose()
        {
            Dispose(true);
        }
        protected virtual void Dispose(bool disposing)
        {
            if (disposing)
            {
                _execute = null;
                _canExecute = null;
            }
        }
    }
}
