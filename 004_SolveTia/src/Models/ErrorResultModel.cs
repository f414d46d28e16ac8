/*
 * Carries an integer error code and its message; ErrorCode is 0 and ErrorMessage null until set,
 * and each setter calls NotifyPropertyChanged.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ErrorResultModel : BaseModel
    {
        private int _ErrorCode;
        public int ErrorCode { get { return _ErrorCode; } set { _ErrorCode = value; NotifyPropertyChanged("ErrorCode"); } }
        private string _ErrorMessage;
        public string ErrorMessage { get { return _ErrorMessage; } set { _ErrorMessage = value; NotifyPropertyChanged("ErrorMessage"); } }
    }
}
