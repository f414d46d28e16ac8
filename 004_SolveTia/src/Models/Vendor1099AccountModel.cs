/*
 * Carries one account identifier and an untyped ViewParent reference, with each setter notifying
 * its own property name, and starts every instance with OperationState set to None.
 */
using System;
using System.Windows.Forms;

using SolveTia.Classes;
using SolveTia.Proxies;

namespace SolveTia.Models
{
    public class Vendor1099AccountModel : BaseModel
    {
        private string _accountID;
        public string AccountID
        {
            get { return _accountID; }
            set
            {
                _accountID = value;
                NotifyPropertyChanged("AccountID");
            }
        }

        /// <summary>
        /// Typed as Object, so callers must cast it back to whatever type they stored.
        /// </summary>
        private Object _viewparent;
        public Object ViewParent
        {
            get { return _viewparent; }
            set { _viewparent = value; NotifyPropertyChanged("ViewParent"); }
        }

        public Vendor1099AccountModel()
        {
            OperationState = OperationStateEnum.None;
        }
    }
}
