/*
 * Describes one backup file by its database name and backup start date. The date is not nullable,
 * so an unset instance reads DateTime.MinValue.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class DatabaseBackupFileListModel : BaseModel
    {
        private DateTime _BackupStartDate;
        public DateTime BackupStartDate { get { return _BackupStartDate; } set { _BackupStartDate = value; NotifyPropertyChanged("BackupStartDate"); } }
        private string _DatabaseName;
        public string DatabaseName { get { return _DatabaseName; } set { _DatabaseName = value; NotifyPropertyChanged("DatabaseName"); } }
    }
}
