/*
 * Records one application statistic: an ID of at most 36 characters, a Transaction text of at most
 * 80 characters and an optional DateAdded. The class is marked [Serializable]. Validate forwards
 * to ValidateModel, which enforces the same limits that the StringLength attributes name.
 */
using System;
using SolveTia.DataAccess;
using SolveTia.Exceptions;

namespace SolveTia.Models
{
    [Serializable]
    public class ApplicationStatsModel : BaseModel
    {
        private string _ID = "";
        private string _Transaction = "";
        private DateTime? _DateAdded;

        public void Validate()
        {
            ValidateModel();
        }

        [StringLength(36)]
        public string ID
        {
            get
            {
                return _ID;
            }
            set
            {
                _ID = value;
                NotifyPropertyChanged("ID");
            }
        }
        [StringLength(80)]
        public string Transaction
        {
            get
            {
                return _Transaction;
            }
            set
            {
                _Transaction = value;
                NotifyPropertyChanged("Transaction");
            }
        }
        public DateTime? DateAdded
        {
            get
            {
                return _DateAdded;
            }
            set
            {
                _DateAdded = value;
                NotifyPropertyChanged("DateAdded");
            }
        }
        /// <summary>
        /// Both required checks run before either length check. So an over-long ID with an empty
        /// Transaction reports "Transaction is required" rather than the ID truncation. DateAdded
        /// is never checked and may stay null.
        /// </summary>
        protected void ValidateModel()
        {
            if (string.IsNullOrEmpty(ID))
                throw new ESCValidationException("ID is required");
            if (string.IsNullOrEmpty(Transaction))
                throw new ESCValidationException("Transaction is required");
            if (!string.IsNullOrEmpty(ID) && ID.Length > 36)
                throw new ESCTruncationException("ID can only have up to 36 characters");
            if (!string.IsNullOrEmpty(Transaction) && Transaction.Length > 80)
                throw new ESCTruncationException("Transaction can only have up to 80 characters");
        }
    }
}
