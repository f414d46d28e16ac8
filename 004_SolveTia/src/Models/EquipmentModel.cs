/*
 * Holds one equipment record whose properties report their changes: customer and location numbers,
 * make, model, serial, dates, eight custom text fields, a list of warranties and the Source it
 * came from. Each setter stores the value and calls NotifyPropertyChanged with the property's
 * name. Validate holds the only logic: it throws ESCTruncationException for a CustNo longer than 7
 * characters or a LocNo longer than 5, and checks no other field. The setters do not enforce these
 * limits, so they apply only when Validate is called.
 */
using System;
using SolveTia.Exceptions;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class EquipmentModel : BaseModel
    {
        /// <summary>
        /// Equipment is the first member and so has the value 0, which makes it the Source of every
        /// new EquipmentModel until Source is set.
        /// </summary>
        public enum SourceEnum
        {
            Equipment,
            Sales
        }

        private string _Agreement;
        public string Agreement { get { return _Agreement; } set { _Agreement = value; NotifyPropertyChanged("Agreement"); } }
        private string _Code;
        public string Code { get { return _Code; } set { _Code = value; NotifyPropertyChanged("Code"); } }
        private string _Counter;
        public string Counter { get { return _Counter; } set { _Counter = value; NotifyPropertyChanged("Counter"); } }
        private string _CustNo;
        public string CustNo { get { return _CustNo; } set { _CustNo = value; NotifyPropertyChanged("CustNo"); } }
        private string _Custom1;
        public string Custom1 { get { return _Custom1; } set { _Custom1 = value; NotifyPropertyChanged("Custom1"); } }
        private string _Custom2;
        public string Custom2 { get { return _Custom2; } set { _Custom2 = value; NotifyPropertyChanged("Custom2"); } }
        private string _Custom3;
        public string Custom3 { get { return _Custom3; } set { _Custom3 = value; NotifyPropertyChanged("Custom3"); } }
        private string _Custom4;
        public string Custom4 { get { return _Custom4; } set { _Custom4 = value; NotifyPropertyChanged("Custom4"); } }
        private string _Custom5;
        public string Custom5 { get { return _Custom5; } set { _Custom5 = value; NotifyPropertyChanged("Custom5"); } }
        private string _Custom6;
        public string Custom6 { get { return _Custom6; } set { _Custom6 = value; NotifyPropertyChanged("Custom6"); } }
        private string _Custom7;
        public string Custom7 { get { return _Custom7; } set { _Custom7 = value; NotifyPropertyChanged("Custom7"); } }
        private string _Custom8;
        public string Custom8 { get { return _Custom8; } set { _Custom8 = value; NotifyPropertyChanged("Custom8"); } }
        private string _EquipLoc;
        public string EquipLoc { get { return _EquipLoc; } set { _EquipLoc = value; NotifyPropertyChanged("EquipLoc"); } }
        private string _EquipmentType;
        public string EquipmentType { get { return _EquipmentType; } set { _EquipmentType = value; NotifyPropertyChanged("EquipmentType"); } }
        private string _ID;
        public string ID { get { return _ID; } set { _ID = value; NotifyPropertyChanged("ID"); } }
        /// <summary>
        /// Install and Warranty are nullable, so null stands for no date rather than
        /// DateTime.MinValue.
        /// </summary>
        private DateTime? _Install;
        public DateTime? Install { get { return _Install; } set { _Install = value; NotifyPropertyChanged("Install"); } }
        private string _Invoice;
        public string Invoice { get { return _Invoice; } set { _Invoice = value; NotifyPropertyChanged("Invoice"); } }
        private string _LocNo;
        public string LocNo { get { return _LocNo; } set { _LocNo = value; NotifyPropertyChanged("LocNo"); } }
        private bool _Master;
        public bool Master { get { return _Master; } set { _Master = value; NotifyPropertyChanged("Master"); } }
        private string _Mfg;
        public string Mfg { get { return _Mfg; } set { _Mfg = value; NotifyPropertyChanged("Mfg"); } }
        private string _Model;
        public string Model { get { return _Model; } set { _Model = value; NotifyPropertyChanged("Model"); } }
        private string _Notes;
        public string Notes { get { return _Notes; } set { _Notes = value; NotifyPropertyChanged("Notes"); } }
        /// <summary>
        /// The Original properties are separate from Counter, CustNo and LocNo, and nothing here
        /// keeps them in step; Validate checks only the current CustNo and LocNo.
        /// </summary>
        private string _OriginalCounter;
        public string OriginalCounter { get { return _OriginalCounter; } set { _OriginalCounter = value; NotifyPropertyChanged("OriginalCounter"); } }
        private string _OriginalCustNo;
        public string OriginalCustNo { get { return _OriginalCustNo; } set { _OriginalCustNo = value; NotifyPropertyChanged("OriginalCustNo"); } }
        private string _OriginalLocNo;
        public string OriginalLocNo { get { return _OriginalLocNo; } set { _OriginalLocNo = value; NotifyPropertyChanged("OriginalLocNo"); } }
        private string _Serial;
        public string Serial { get { return _Serial; } set { _Serial = value; NotifyPropertyChanged("Serial"); } }
        private string _SortCode;
        public string SortCode { get { return _SortCode; } set { _SortCode = value; NotifyPropertyChanged("SortCode"); } }
        private EquipmentModel.SourceEnum _Source;
        public EquipmentModel.SourceEnum Source { get { return _Source; } set { _Source = value; NotifyPropertyChanged("Source"); } }
        /// <summary>
        /// Warrantees starts as an empty list so items can be added at once, but the setter accepts
        /// null, after which reads return null.
        /// </summary>
        private List<EquipmentWarrantyModel> _Warrantees = new List<EquipmentWarrantyModel>();
        public List<EquipmentWarrantyModel> Warrantees { get { return _Warrantees; } set { _Warrantees = value; NotifyPropertyChanged("Warrantees"); } }
        private DateTime? _Warranty;
        public DateTime? Warranty { get { return _Warranty; } set { _Warranty = value; NotifyPropertyChanged("Warranty"); } }

        public void Validate()
        {
            // A null or empty CustNo skips the check; otherwise Length counts UTF-16 chars, so
            // "1234567" (7) passes and "12345678" (8) throws. Because this check throws first, a
            // LocNo that is also too long goes unreported.
            if (!string.IsNullOrEmpty(CustNo) && CustNo.Length > 7) throw new ESCTruncationException("CustNo can only have up to 7 characters");
            // Same rule with a limit of 5: "12345" passes and "123456" throws, and spaces count
            // toward the length.
            if (!string.IsNullOrEmpty(LocNo) && LocNo.Length > 5) throw new ESCTruncationException("LocNo can only have up to 5 characters");
        }
    }
}
