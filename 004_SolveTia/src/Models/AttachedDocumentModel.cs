/*
 * Describes an attached document: its identity, name and extension, who added it, dates, storage
 * flags, the raw bytes, and string keys named CustNo, LocNo, Dispatch, EquipCounter, AgrmtNo,
 * Invoice, VendorNo and EmpNo. Every property wraps a private field and raises
 * NotifyPropertyChanged when set. SourceText turns Source into display text, and the Source setter
 * also announces SourceText so that bound views refresh it.
 */
using System;
using ADODB;
using SolveTia.DataAccess;
using SolveTia.Exceptions;

namespace SolveTia.Models
{
    public class AttachedDocumentModel : BaseModel
    {
        /// <summary>
        /// These string fields have no initializer, so they stay null until assigned. Code reading
        /// Name or Extension on a fresh instance must allow for null.
        /// </summary>
        private string _ID;
        public string ID
        {
            set
            {
                _ID = value;
                NotifyPropertyChanged("ID");
            }
            get { return _ID; }
        }
        private string _Name;
        public string Name
        {
            set
            {
                _Name = value;
                NotifyPropertyChanged("Name");
            }
            get { return _Name; }
        }
        private string _Extension;
        public string Extension
        {
            set
            {
                _Extension = value;
                NotifyPropertyChanged("Extension");
            }
            get { return _Extension; }
        }
        private string _AddedBy;
        public string AddedBy
        {
            set
            {
                _AddedBy = value;
                NotifyPropertyChanged("AddedBy");
            }
            get { return _AddedBy; }
        }
        private string _Opened;
        public string Opened
        {
            set
            {
                _Opened = value;
                NotifyPropertyChanged("Opened");
            }
            get { return _Opened; }
        }
        /// <summary>
        /// Compressed and Move start false and Document starts null; this class does not act on any
        /// of them.
        /// </summary>
        private bool _Compressed = false;
        public bool Compressed
        {
            set
            {
                _Compressed = value;
                NotifyPropertyChanged("Compressed");
            }
            get { return _Compressed; }
        }
        private DateTime? _DateAdded = null;
        public DateTime? DateAdded
        {
            set
            {
                _DateAdded = value;
                NotifyPropertyChanged("DateAdded");
            }
            get { return _DateAdded; }
        }
        private DateTime? _DateModified = null;
        public DateTime? DateModified
        {
            set
            {
                _DateModified = value;
                NotifyPropertyChanged("DateModified");
            }
            get { return _DateModified; }
        }
        private string _FilenameOnDisk;
        public string FilenameOnDisk
        {
            set
            {
                _FilenameOnDisk = value;
                NotifyPropertyChanged("FilenameOnDisk");
            }
            get { return _FilenameOnDisk; }
        }
        private bool _Move = false;
        public bool Move
        {
            set
            {
                _Move = value;
                NotifyPropertyChanged("Move");
            }
            get { return _Move; }

        }
        /// <summary>
        /// With no initializer this field holds default(SourceEnum), which is 0. No member has the
        /// value 0, so SourceText returns an empty string until Source is set.
        /// </summary>
        private SourceEnum _Source;
        public SourceEnum Source
        {
            set
            {
                _Source = value;
                NotifyPropertyChanged("Source");
                // SourceText is worked out from Source and has no setter, so this second
                // notification is how listeners learn that its value changed.
                NotifyPropertyChanged("SourceText");
            }
            get { return _Source; }
        }
        /// <summary>
        /// Returns the member's name for each handled kind; for example, SourceEnum.Invoice (6)
        /// gives "Invoice". Location has no case, so it falls to the default and yields an empty
        /// string. So do 0 and any cast number outside 1 to 8.
        /// </summary>
        public string SourceText
        {
            get
            {
                switch (Source)
                {
                    case SourceEnum.Agreement:
                        return "Agreement";
                    case SourceEnum.Customer:
                        return "Customer";
                    case SourceEnum.Dispatch:
                        return "Dispatch";
                    case SourceEnum.Employee:
                        return "Employee";
                    case SourceEnum.Equipment:
                        return "Equipment";
                    case SourceEnum.Invoice:
                        return "Invoice";
                    case SourceEnum.Vendor:
                        return "Vendor";
                    default:
                        return "";
                }
            }
        }
        /// <summary>
        /// The values are set explicitly from 1 to 8, so each member keeps its number if members
        /// are reordered. A stored number maps back to the same kind only while these assignments
        /// are kept.
        /// </summary>
        public enum SourceEnum
        {
            Customer = 1,
            Location = 2,
            Dispatch = 3,
            Equipment = 4,
            Agreement = 5,
            Invoice = 6,
            Employee = 7,
            Vendor = 8
        }
        /// <summary>
        /// Nullable and starts null, so an unset value stays distinct from any date.
        /// </summary>
        private DateTime? _Archived = null;
        public DateTime? Archived
        {
            set
            {
                _Archived = value;
                NotifyPropertyChanged("Archived");
            }
            get { return _Archived; }
        }
        /// <summary>
        /// The setter keeps the array reference it is given rather than a copy. Changes made to the
        /// same array through another reference show up here without any notification.
        /// </summary>
        private byte[] _Document = null;
        public byte[] Document
        {
            set
            {
                _Document = value;
                NotifyPropertyChanged("Document");
            }
            get { return _Document; }
        }
        /// <summary>
        /// Each reference key is an independent field; nothing in this class requires the key that
        /// matches Source to be set, or the others to be empty.
        /// </summary>
        private string _CustNo;
        public string CustNo
        {
            set
            {
                _CustNo = value;
                NotifyPropertyChanged("CustNo");
            }
            get { return _CustNo; }
        }
        private string _LocNo;
        public string LocNo
        {
            set
            {
                _LocNo = value;
                NotifyPropertyChanged("LocNo");
            }
            get { return _LocNo; }
        }
        private string _Dispatch;
        public string Dispatch
        {
            set
            {
                _Dispatch = value;
                NotifyPropertyChanged("Dispatch");
            }
            get { return _Dispatch; }
        }
        private string _EquipCounter;
        public string EquipCounter
        {
            set
            {
                _EquipCounter = value;
                NotifyPropertyChanged("EquipCounter");
            }
            get { return _EquipCounter; }
        }
        private string _AgrmtNo;
        public string AgrmtNo
        {
            set
            {
                _AgrmtNo = value;
                NotifyPropertyChanged("AgrmtNo");
            }
            get { return _AgrmtNo; }
        }
        private string _Invoice;
        public string Invoice
        {
            set
            {
                _Invoice = value;
                NotifyPropertyChanged("Invoice");
            }
            get { return _Invoice; }
        }
        private string _VendorNo;
        public string VendorNo
        {
            set
            {
                _VendorNo = value;
                NotifyPropertyChanged("VendorNo");
            }
            get { return _VendorNo; }
        }
        private string _EmpNo;
        public string EmpNo
		{
        set
        {
            _EmpNo = value;
            NotifyPropertyChanged("EmpNo");
        }
        get { return _EmpNo; }
        }
	}
}
