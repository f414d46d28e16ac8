/*
 * Links a tool to an agreement task identified by agreement, customer, location and master task,
 * with separately stored Original* values for each of those and for the tool. Each setter stores
 * its value and raises a change notification named after the property, even for an unchanged
 * value. Validate enforces the shared 7/7/5 character limits on Agreement, CustNo and LocNo.
 */
using System;
using SolveTia.Exceptions;

namespace SolveTia.Models
{
    [Serializable]
    public class AgreementTaskToolModel : BaseModel
    {
        private string _Agreement;
        public string Agreement { get { return _Agreement; } set { _Agreement = value; NotifyPropertyChanged("Agreement"); } }
        private string _CustNo;
        public string CustNo { get { return _CustNo; } set { _CustNo = value; NotifyPropertyChanged("CustNo"); } }
        private string _LocNo;
        public string LocNo { get { return _LocNo; } set { _LocNo = value; NotifyPropertyChanged("LocNo"); } }
        private string _MasterTask;
        public string MasterTask { get { return _MasterTask; } set { _MasterTask = value; NotifyPropertyChanged("MasterTask"); } }
        private string _OriginalAgreement;
        public string OriginalAgreement { get { return _OriginalAgreement; } set { _OriginalAgreement = value; NotifyPropertyChanged("OriginalAgreement"); } }
        private string _OriginalCustNo;
        public string OriginalCustNo { get { return _OriginalCustNo; } set { _OriginalCustNo = value; NotifyPropertyChanged("OriginalCustNo"); } }
        private string _OriginalLocNo;
        public string OriginalLocNo { get { return _OriginalLocNo; } set { _OriginalLocNo = value; NotifyPropertyChanged("OriginalLocNo"); } }
        private string _OriginalMasterTask;
        public string OriginalMasterTask { get { return _OriginalMasterTask; } set { _OriginalMasterTask = value; NotifyPropertyChanged("OriginalMasterTask"); } }
        private string _OriginalTool;
        public string OriginalTool { get { return _OriginalTool; } set { _OriginalTool = value; NotifyPropertyChanged("OriginalTool"); } }
        /// <summary>
        /// Tool and MasterTask have no length limit here, so a string of any length passes
        /// Validate.
        /// </summary>
        private string _Tool;
        public string Tool { get { return _Tool; } set { _Tool = value; NotifyPropertyChanged("Tool"); } }

        /// <summary>
        /// Checks stop at the first violation in the order Agreement, CustNo, LocNo. Example: with
        /// Agreement "1234567" (7 characters) and LocNo "123456" (6), only the LocNo check throws.
        /// </summary>
        public void Validate()
        {
            if (!string.IsNullOrEmpty(Agreement) && Agreement.Length > 7) throw new ESCTruncationException("Agreement can only have up to 7 characters");
            if (!string.IsNullOrEmpty(CustNo) && CustNo.Length > 7) throw new ESCTruncationException("CustNo can only have up to 7 characters");
            if (!string.IsNullOrEmpty(LocNo) && LocNo.Length > 5) throw new ESCTruncationException("LocNo can only have up to 5 characters");
        }
    }
}
