/*
 * Holds the state for a receivables deposit screen. At construction it creates a new deposit
 * header dated with the current local time. It also carries flags for interface enablement,
 * loading, saving and deposit-ticket printing, plus an integer progress value. Each setter raises
 * a change notification under its own property name, and no method here acts on the flags.
 */
using SolveTia.Models;
using SolveTia.MvvmFramework;
using SolveTia.SQLControllers;
using System;




namespace SolveTia.ViewModels
{
    public class ReceivablesDepositViewModel : BaseViewModel
    {
        private DepositHeaderModel _deposit;        
        private bool _PrintDepositTicket;
        /// <summary>
        /// Starts true, so the interface is enabled until something sets it false.
        /// </summary>
        private bool _interfaceEnabled = true;
        private bool _Loading = false;
        private bool _Saving = false;
        /// <summary>
        /// Plain integer with no range check; whatever a caller stores is passed on to bindings.
        /// </summary>
        private int _percentComplete = 0;

        public ReceivablesDepositViewModel()
        {
            Deposit = new DepositHeaderModel();           
            Deposit.DepositDate = DateTime.Now;
        }

        public DepositHeaderModel Deposit
        {
            get { return _deposit; }
            set { _deposit = value; NotifyPropertyChanged("Deposit"); }
        }

        public bool InterfaceEnabled
        {
            get { return _interfaceEnabled; }
            set { _interfaceEnabled = value; NotifyPropertyChanged("InterfaceEnabled"); }
        }
        
        public bool Loading
        {
            get { return _Loading; }
            set { _Loading = value; NotifyPropertyChanged("Loading"); }
        }

        public bool Saving
        {
            get { return _Saving; }
            set { _Saving = value; NotifyPropertyChanged("Saving"); }
        }

        public int PercentComplete
        {
            get { return _percentComplete; }
            set { _percentComplete = value; NotifyPropertyChanged("PercentComplete"); }
        }

        public bool PrintDepositTicket
        {
            get { return _PrintDepositTicket; }
            set { _PrintDepositTicket = value; NotifyPropertyChanged("PrintDepositTicket"); }
        }


    }

}
