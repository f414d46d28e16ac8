/*
 * Holds two version strings shown for the currently open company, Connection_Server_Version and
 * MapPoint_Server_Version. Each is stored as text and announced through NotifyPropertyChanged.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewDashboardCurrentlyOpenCompanyModel : BaseModel
    {
        private string _Connection_Server_Version;
        public string Connection_Server_Version { get { return _Connection_Server_Version; } set { _Connection_Server_Version = value; NotifyPropertyChanged("Connection_Server_Version"); } }
        private string _MapPoint_Server_Version;
        public string MapPoint_Server_Version { get { return _MapPoint_Server_Version; } set { _MapPoint_Server_Version = value; NotifyPropertyChanged("MapPoint_Server_Version"); } }
    }
}
