/*
 * Holds a task's fields, and each setter raises a change notification. Validate first runs
 * ValidateModel's length limits, which match the StringLength attributes, and then requires Time
 * to parse as an integer. Failures come back as ESCTruncationException or ESCValidationException,
 * not as a return value.
 */
using System;
using SolveTia.Exceptions;

namespace SolveTia.Models
{
    [Serializable]
    public class TaskModel : BaseModel
    {
        private string _Name;
        private string _OriginalName;
        private string _Description;
        private string _Time;
        private string _LongDescription;
        private string _Skill;
        private bool _IsAgreementTask;
        private bool _Active;

        /// <summary>
        /// Lengths are checked first, so Time "1234" raises the truncation error, while "ab" passes
        /// ValidateModel and then fails the numeric test.
        /// </summary>
        public void Validate()
        {
            this.ValidateModel();
            int  intTime; 

            // int.TryParse returns false for null or empty text, so a task with no Time fails here
            // even though ValidateModel lets it through; surrounding spaces and a sign are
            // accepted, so "-5" passes.
            if (! int.TryParse(this.Time,out intTime)  )
                throw new ESCValidationException("'Time' must be a numeric value");
        }

        /// <summary>
        /// This limit is repeated as a literal in ValidateModel, so change both together.
        /// </summary>
        [StringLength(7)]
        public string Name
        {
            get { return this._Name; }
            set
            {
                this._Name = value;
                this.NotifyPropertyChanged("Name");
            }
        }

        public string OriginalName
        {
            get { return this._OriginalName; }
            set
            {
                this._OriginalName = value;
                this.NotifyPropertyChanged("OriginalName");
            }
        }

        /// <summary>
        /// This is plain concatenation, so Name "AB" with a null Description gives "AB ". No change
        /// notification is raised for this property when Name or Description changes.
        /// </summary>
        public string NameAndDesription
        {
            get { return this.Name + " " + this.Description; }
        }

        [StringLength(30)]
        public string Description
        {
            get { return this._Description; }
            set
            {
                this._Description = value;
                this.NotifyPropertyChanged("Description");
            }
        }

        [StringLength(3)]
        public string Time
        {
            get { return this._Time; }
            set
            {
                this._Time = value;
                this.NotifyPropertyChanged("Time");
            }
        }

        public string LongDescription
        {
            get { return _LongDescription; }
            set
            {
                this._LongDescription = value;
                this.NotifyPropertyChanged("LongDescription");
            }
        }

        [StringLength(2)]
        public string Skill
        {
            get { return this._Skill; }
            set
            {
                this._Skill = value;
                this.NotifyPropertyChanged("Skill");
            }
        }

        public bool IsAgreementTask
        {
            get { return this._IsAgreementTask; }
            set
            {
                this._IsAgreementTask = value;
                this.NotifyPropertyChanged("IsAgreementTask");
            }
        }

        public bool Active
        {
            get { return this._Active; }
            set
            {
                this._Active = value;
                this.NotifyPropertyChanged("Active");
            }
        }

        /// <summary>
        /// Each check skips null or empty values. Checks run in the order Name, Description, Time,
        /// Skill, and only the first field that is too long is reported.
        /// </summary>
        protected void ValidateModel()
        {
            if (!String.IsNullOrEmpty(Name) && Name.Length > 7)
                throw new ESCTruncationException("Name can only have up to 7 characters");
            if (!String.IsNullOrEmpty(Description) && Description.Length > 30)
                throw new ESCTruncationException("Description can only have up to 30 characters");
            if (!String.IsNullOrEmpty(Time) && Time.Length > 3)
                throw new ESCTruncationException("Time can only have up to 3 characters");
            if (!String.IsNullOrEmpty(Skill) && Skill.Length > 2)
                throw new ESCTruncationException("Skill can only have up to 2 characters");
        }
    }
}
