/*
 * Groups the switches a journal save can be given as bool properties whose setters call
 * NotifyPropertyChanged; nothing in this class reads them or needs them set in any order.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class JournalSaveOptionsModel : BaseModel
    {
        /// <summary>
        /// Every bool field starts false, so a new instance allows none of the Allow cases,
        /// disables neither accrual nor backload, and does not ignore period validation.
        /// </summary>
        private bool _AllowDirectPayablesEntry;
        public bool AllowDirectPayablesEntry { get { return _AllowDirectPayablesEntry; } set { _AllowDirectPayablesEntry = value; NotifyPropertyChanged("AllowDirectPayablesEntry"); } }
        private bool _AllowReversal;
        public bool AllowReversal { get { return _AllowReversal; } set { _AllowReversal = value; NotifyPropertyChanged("AllowReversal"); } }
        private bool _AllowTransToClosedJob;
        public bool AllowTransToClosedJob { get { return _AllowTransToClosedJob; } set { _AllowTransToClosedJob = value; NotifyPropertyChanged("AllowTransToClosedJob"); } }
        private bool _AllowUpdatePaidTransaction;
        public bool AllowUpdatePaidTransaction { get { return _AllowUpdatePaidTransaction; } set { _AllowUpdatePaidTransaction = value; NotifyPropertyChanged("AllowUpdatePaidTransaction"); } }
        private bool _AllowUpdateTiedTrans;
        public bool AllowUpdateTiedTrans { get { return _AllowUpdateTiedTrans; } set { _AllowUpdateTiedTrans = value; NotifyPropertyChanged("AllowUpdateTiedTrans"); } }
        /// <summary>
        /// The Disable and Ignore flags read the opposite way from the Allow flags: true on them
        /// turns something off or skips a check, while true on an Allow flag turns something on.
        /// </summary>
        private bool _DisableAccrual;
        public bool DisableAccrual { get { return _DisableAccrual; } set { _DisableAccrual = value; NotifyPropertyChanged("DisableAccrual"); } }
        private bool _DisableBackload;
        public bool DisableBackload { get { return _DisableBackload; } set { _DisableBackload = value; NotifyPropertyChanged("DisableBackload"); } }
        private bool _IgnorePeriodValidate;
        public bool IgnorePeriodValidate { get { return _IgnorePeriodValidate; } set { _IgnorePeriodValidate = value; NotifyPropertyChanged("IgnorePeriodValidate"); } }
    }
}
