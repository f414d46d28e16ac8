/*
 * Holds five agreement counts for the dashboard summary: current, new this month, renewed this
 * month, expiring this month and expiring next month. Each setter stores the count and calls
 * NotifyPropertyChanged with its name.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class ViewDashboardServiceAgreementSummaryModel : BaseModel
    {
        /// <summary>
        /// These are plain ints that each start at 0. Nothing cross-checks them, so the class does
        /// not require any monthly count to stay at or below Current_Agreements.
        /// </summary>
        private int _Current_Agreements;
        public int Current_Agreements { get { return _Current_Agreements; } set { _Current_Agreements = value; NotifyPropertyChanged("Current_Agreements"); } }
        private int _Expiring_Next_Month;
        public int Expiring_Next_Month { get { return _Expiring_Next_Month; } set { _Expiring_Next_Month = value; NotifyPropertyChanged("Expiring_Next_Month"); } }
        private int _Expiring_This_Month;
        public int Expiring_This_Month { get { return _Expiring_This_Month; } set { _Expiring_This_Month = value; NotifyPropertyChanged("Expiring_This_Month"); } }
        private int _New_This_Month;
        public int New_This_Month { get { return _New_This_Month; } set { _New_This_Month = value; NotifyPropertyChanged("New_This_Month"); } }
        private int _Renewed_This_Month;
        public int Renewed_This_Month { get { return _Renewed_This_Month; } set { _Renewed_This_Month = value; NotifyPropertyChanged("Renewed_This_Month"); } }
    }
}
