/*
 * Holds a collection action code's Name, OriginalName and Description, each of which raises a
 * change notification when set. Callers check the values through Validate, which forwards to
 * ValidateModel.
 */
using ADODB;
using SolveTia.DataAccess;
using SolveTia.Security;
using SolveTia.Exceptions;

namespace SolveTia.Models
{
    public class ARCollectionActionCodeModel : BaseModel
    {
        private string _Name;
        private string _OriginalName;
        private string _Description;

        public void Validate()
        {
            ValidateModel();
        }
        [StringLength(6)]
        public string Name
        {
            get
            {
                return _Name;
            }
            set
            {
                _Name = value;
                NotifyPropertyChanged("Name");
            }
        }
        public string OriginalName
        {
            get
            {
                return _OriginalName;
            }
            set
            {
                _OriginalName = value;
                NotifyPropertyChanged("OriginalName");
            }
        }
        [StringLength(30)]
        public string Description
        {
            get
            {
                return _Description;
            }
            set
            {
                _Description = value;
                NotifyPropertyChanged("Description");
            }
        }
        /// <summary>
        /// The checks run in order and stop at the first failure. An empty or null Name throws
        /// ESCValidationException, and a Name over 6 characters or a Description over 30 throws
        /// ESCTruncationException. For example, Name "ABCDEFG" (7 characters) fails the second
        /// check, while a null Description passes because only its length is limited.
        /// </summary>
        protected void ValidateModel()
        {
            if (string.IsNullOrEmpty(Name))
                throw new ESCValidationException("Name is required");
            if (!string.IsNullOrEmpty(Name) && Name.Length > 6)
                throw new ESCTruncationException("Name can only have up to 6 characters");
            if (!string.IsNullOrEmpty(Description) && Description.Length > 30)
                throw new ESCTruncationException("Description can only have up to 30 characters");
        }
    }
}
