/*
 * Holds one task attached to an agreement for a customer and location, with its description text,
 * estimated minutes, level, skill level and subtotal. Separately stored Original* counterparts
 * exist for the agreement, counter, customer, location and master-task values. Each setter stores
 * the value and raises a notification named after the property, with no equality check. Validate
 * applies the same 7/7/5 character limits as the other agreement task models.
 */
using System;
using SolveTia.Exceptions;

namespace SolveTia.Models
{
    [Serializable]
    public class AgreementTaskModel : BaseModel
    {
        private string _Agreement;
        public string Agreement { get { return _Agreement; } set { _Agreement = value; NotifyPropertyChanged("Agreement"); } }
        /// <summary>
        /// Counter is a string, not a number, so this class offers no ordering or incrementing of
        /// it.
        /// </summary>
        private string _Counter;
        public string Counter { get { return _Counter; } set { _Counter = value; NotifyPropertyChanged("Counter"); } }
        private string _CustNo;
        public string CustNo { get { return _CustNo; } set { _CustNo = value; NotifyPropertyChanged("CustNo"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        /// <summary>
        /// EstMinutes is an unchecked int, so zero or negative estimates are stored as given.
        /// </summary>
        private int _EstMinutes;
        public int EstMinutes { get { return _EstMinutes; } set { _EstMinutes = value; NotifyPropertyChanged("EstMinutes"); } }
        private int _Level;
        public int Level { get { return _Level; } set { _Level = value; NotifyPropertyChanged("Level"); } }
        private string _LocNo;
        public string LocNo { get { return _LocNo; } set { _LocNo = value; NotifyPropertyChanged("LocNo"); } }
        private string _LongDescription;
        public string LongDescription { get { return _LongDescription; } set { _LongDescription = value; NotifyPropertyChanged("LongDescription"); } }
        private string _MasterTask;
        public string MasterTask { get { return _MasterTask; } set { _MasterTask = value; NotifyPropertyChanged("MasterTask"); } }
        private string _OriginalAgreement;
        public string OriginalAgreement { get { return _OriginalAgreement; } set { _OriginalAgreement = value; NotifyPropertyChanged("OriginalAgreement"); } }
        /// <summary>
        /// Validate has no matching checks for OriginalCounter and OriginalMasterTask; only the
        /// current Agreement, CustNo and LocNo are limited.
        /// </summary>
        private string _OriginalCounter;
        public string OriginalCounter { get { return _OriginalCounter; } set { _OriginalCounter = value; NotifyPropertyChanged("OriginalCounter"); } }
        private string _OriginalCustNo;
        public string OriginalCustNo { get { return _OriginalCustNo; } set { _OriginalCustNo = value; NotifyPropertyChanged("OriginalCustNo"); } }
        private string _OriginalLocNo;
        public string OriginalLocNo { get { return _OriginalLocNo; } set { _OriginalLocNo = value; NotifyPropertyChanged("OriginalLocNo"); } }
        private string _OriginalMasterTask;
        public string OriginalMasterTask { get { return _OriginalMasterTask; } set { _OriginalMasterTask = value; NotifyPropertyChanged("OriginalMasterTask"); } }
        private string _SkillLevel;
        public string SkillLevel { get { return _SkillLevel; } set { _SkillLevel = value; NotifyPropertyChanged("SkillLevel"); } }
        /// <summary>
        /// SubTotal uses decimal, so amounts keep exact decimal digits rather than being rounded as
        /// binary floating point.
        /// </summary>
        private decimal _SubTotal;
        public decimal SubTotal { get { return _SubTotal; } set { _SubTotal = value; NotifyPropertyChanged("SubTotal"); } }
        private string _Task;
        public string Task { get { return _Task; } set { _Task = value; NotifyPropertyChanged("Task"); } }
        private string _TaskDescription;
        public string TaskDescription { get { return _TaskDescription; } set { _TaskDescription = value; NotifyPropertyChanged("TaskDescription"); } }

        /// <summary>
        /// Throws ESCTruncationException for the first over-long value in the order Agreement,
        /// CustNo, LocNo, and allows null and empty strings. Example: a CustNo of 7 characters
        /// passes because 7 &gt; 7 is false, while 8 characters throws.
        /// </summary>
        public void Validate()
        {
            if (!string.IsNullOrEmpty(Agreement) && Agreement.Length > 7) throw new ESCTruncationException("Agreement can only have up to 7 characters");
            if (!string.IsNullOrEmpty(CustNo) && CustNo.Length > 7) throw new ESCTruncationException("CustNo can only have up to 7 characters");
            if (!string.IsNullOrEmpty(LocNo) && LocNo.Length > 5) throw new ESCTruncationException("LocNo can only have up to 5 characters");
        }
    }
}
