using System;
using System.ComponentModel;

namespace SolveTia.Models
{
    [Serializable]
    public abstract partial class BaseModel : INotifyPropertyChanged
    {
        #region INotifyPropertyChanged Members
        public event PropertyChangedEventHandler PropertyChanged;
        #endregion


        public enum OperationStateEnum { Add, Edit, Other, Attaching, DataDownloading }
        /// <summary>
        /// Defaults to Add, the enum's zero value; setting it raises no PropertyChanged.
        /// </summary>
        public OperationStateEnum OperationState{ get; set;}

        protected void NotifyPropertyChanged(String name)
        {
           // With no subscribers the event is null, and invoking it would throw.
           if (PropertyChanged != null) PropertyChanged(this, new PropertyChangedEventArgs(name));
        }
    }

}
