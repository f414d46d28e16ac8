/*
 * Holds one employee raise record as bindable properties: each setter stores its value and then
 * calls NotifyPropertyChanged from BaseModel with the property's name. Setters never check length,
 * so any string is accepted on assignment. Length limits are enforced only when Validate is
 * called, which runs ValidateModel and throws ESCTruncationException for an over-long ID, ListID
 * or Note.
 */
using System;
using SolveTia.Exceptions;

namespace SolveTia.Models
{
    public class EmployeeRaiseModel: BaseModel 
    {
        #region Constructors

        public EmployeeRaiseModel()
            : base()
        {
        }
        
        #endregion

        #region Private Fields

        private string _ID;
        private string _OriginalID;
        private string _ListID;
        private string _OriginalListID;
        private DateTime? _RaiseDate;
        /// <summary>
        /// Unlike the two dates this is not nullable, so an amount that was never set reads as 0.
        /// </summary>
        private decimal _RaiseAmount;
        private DateTime? _NextReview;
        private string _Note;
        #endregion

        #region Validation
        /// <summary>
        /// Public entry point for the length checks; call it before the values are used, because
        /// the setters accept strings of any length.
        /// </summary>
        public void Validate()
        {
            ValidateModel();
        }
        #endregion


        #region Public Properties
        /// <summary>
        /// The limit here (4) is the same number ValidateModel checks by hand, so a change to one
        /// must be made to the other.
        /// </summary>
        [StringLength(4)]
        public string ID
        {
            get { return _ID; }
            set { _ID = value; NotifyPropertyChanged("ID"); }
        }
        public string OriginalID
        {
            get { return _OriginalID; }
            set { _OriginalID = value; NotifyPropertyChanged("OriginalID"); }
        }

        [StringLength(36)]
        public string ListID
        {
            get { return _ListID; }
            set { _ListID = value; NotifyPropertyChanged("ListID"); }
        }
        public string OriginalListID
        {
            get { return _OriginalListID; }
            set { _OriginalListID = value; NotifyPropertyChanged("OriginalListID"); }
        }
        public DateTime? RaiseDate
        {
            get { return _RaiseDate; }
            set { _RaiseDate = value; NotifyPropertyChanged("RaiseDate"); }
        }
        public decimal RaiseAmount
        {
            get { return _RaiseAmount; }
            set { _RaiseAmount = value; NotifyPropertyChanged("RaiseAmount"); }
        }
        public DateTime? NextReview
        {
            get { return _NextReview; }
            set { _NextReview = value; NotifyPropertyChanged("NextReview"); }
        }
        [StringLength(255)]
        public string Note
        {
            get { return _Note; }
            set { _Note = value; NotifyPropertyChanged("Note"); }
        }
       
        #endregion

        /// <summary>
        /// Checks ID, then ListID, then Note, and throws on the first one that is too long, so each
        /// call reports at most one field. Null and empty strings pass. For example, a 5-character
        /// ID throws the ID message even if Note is also over 255 characters.
        /// </summary>
        protected void ValidateModel()
        {
            if (!String.IsNullOrEmpty(ID) && ID.Length > 4) throw new ESCTruncationException("ID can only have up to 4 characters");
            if (!String.IsNullOrEmpty(ListID) && ListID.Length > 36) throw new ESCTruncationException("ListID can only have up to 36 characters");
            if (!String.IsNullOrEmpty(Note) && Note.Length > 255) throw new ESCTruncationException("Note can only have up to 255 characters");
        }
    }
}
