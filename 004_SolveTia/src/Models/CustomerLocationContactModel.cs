/*
 * Holds one contact of a customer location: an e-mail address and a byte named EmailTasks, each
 * setter calling NotifyPropertyChanged after storing.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class CustomerLocationContactModel : BaseModel
    {
        private string _Email;
        public string Email { get { return _Email; } set { _Email = value; NotifyPropertyChanged("Email"); } }
        private byte _EmailTasks;
        public byte EmailTasks { get { return _EmailTasks; } set { _EmailTasks = value; NotifyPropertyChanged("EmailTasks"); } }
    }
}
