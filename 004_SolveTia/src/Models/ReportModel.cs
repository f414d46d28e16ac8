/*
 * Describes a report: its name and ID, a list of configurations, the names of excluded filters, an
 * untyped Views object and a view type. Each property raises a change notification when set.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class ReportModel : BaseModel
    {
        /// <summary>
        /// View is the only member, so Type is always View unless an integer is cast in.
        /// </summary>
        public enum TypeEnum
        {
            View
        }

        /// <summary>
        /// Both lists start empty, so a new report can be enumerated without a null check until a
        /// setter replaces them.
        /// </summary>
        private List<ReportConfigurationModel> _Configurations = new List<ReportConfigurationModel>();
        public List<ReportConfigurationModel> Configurations { get { return _Configurations; } set { _Configurations = value; NotifyPropertyChanged("Configurations"); } }
        private List<string> _ExcludeFilters = new List<string>();
        public List<string> ExcludeFilters { get { return _ExcludeFilters; } set { _ExcludeFilters = value; NotifyPropertyChanged("ExcludeFilters"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        private string _ReportID;
        public string ReportID { get { return _ReportID; } set { _ReportID = value; NotifyPropertyChanged("ReportID"); } }
        private ReportModel.TypeEnum _Type;
        public ReportModel.TypeEnum Type { get { return _Type; } set { _Type = value; NotifyPropertyChanged("Type"); } }
        private object _Views;
        public object Views { get { return _Views; } set { _Views = value; NotifyPropertyChanged("Views"); } }
        private BaseModel.SchemaValueEnum _ViewType;
        public BaseModel.SchemaValueEnum ViewType { get { return _ViewType; } set { _ViewType = value; NotifyPropertyChanged("ViewType"); } }
    }
}
