/*
 * Holds a short form of an account: ID, number, name and a Category. Here Category is a string
 * rather than ChartOfAccountModel's CategoryEnum, so any text is accepted. Setters raise change
 * notifications.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ChartOfAccountsListModel : BaseModel
    {
        private string _AccountID;
        public string AccountID { get { return _AccountID; } set { _AccountID = value; NotifyPropertyChanged("AccountID"); } }
        private string _AccountNumber;
        public string AccountNumber { get { return _AccountNumber; } set { _AccountNumber = value; NotifyPropertyChanged("AccountNumber"); } }
        private string _Category;
        public string Category { get { return _Category; } set { _Category = value; NotifyPropertyChanged("Category"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
    }
}
