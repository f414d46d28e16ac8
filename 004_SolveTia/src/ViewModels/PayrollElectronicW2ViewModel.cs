/*
 * A four-tab wizard view model that collects employer details and filing options, loads one
 * employer's payroll data for a tax year, and writes an electronic W-2 text file. The constructor
 * takes the employer's identity, address and software vendor code, and fills five lookup lists
 * that pair enum values with display names. On the first tab, Next checks the year and calls
 * PayrollForm.LoadAsync with the constructor values. Its callback stores the returned Employer
 * model and moves to the next tab. Finish renders the file from EmployerModel, TaxYear and the
 * resubmission settings and saves it where the user chooses. While a load is in flight, Busy makes
 * Next, Prev and Finish return without doing anything.
 */
using System;
using System.Collections.Generic;
using System.Windows.Input;
using Microsoft.Win32;
using SolveTia.SQLControllers;
using SolveTia.MvvmFramework;
using SolveTia.Models.PayrollForm;
using SolveTia.Controllers.PayrollW2;
using System.IO;

namespace SolveTia.ViewModels
{
    public class PayrollElectronicW2ViewModel : BaseViewModel
    {
        /// <summary>
        /// Each nested list model pairs one enum value with the text shown for it, so a selector
        /// can show Name and bind Value back to the matching EmployerModel property.
        /// </summary>
        public class EmploymentCodeListModel
        {
            public Models.PayrollForm.Employer.EmploymentCodeEnum  Value { get; set; }
            public string Name { get; set; }
        }

        public class KindOfEmployerListModel
        {
            public Models.PayrollForm.Employer.KindOfEmployerEnum Value { get; set; }
            public string Name { get; set; }
        }

        /// <summary>
        /// Starts at the current year from the local clock; the only value DoNext rejects is 0.
        /// </summary>
        int _taxYear = DateTime.Now.Year;
        /// <summary>
        /// IsResub and ResubFileIndicator are passed unchanged to RenderW2File when Finish runs;
        /// nothing in this class connects one to the other.
        /// </summary>
        bool _isResub = false;
        string _resubFileIndicator = "";
        public class TaxJuristictionCodeListModel
        {
            public Models.PayrollForm.Employer.TaxJuristictionCodeEnum Value { get; set; }
            public string Name { get; set; }
        }

        public class AgentIndicatorCodeListModel
        {
            public Models.PayrollForm.Employer.AgentIndicatorCodeEnum Value { get; set; }

            public string Name { get; set; }
        }


        public class PreparerCodeListModel
        {
            public Models.PayrollForm.Employer.PreparerCodeEnum Value { get; set; }
            public string Name { get; set; }
        }


        /// <summary>
        /// These lists are assigned once in the constructor and raise no change notification, so
        /// bindings read them as they are after construction.
        /// </summary>
        public List<PreparerCodeListModel> PreparerCodeList { get; set; }
        public List<AgentIndicatorCodeListModel> AgentIndicatorCodeList { get; set; }
        public List<KindOfEmployerListModel> KindOfEmployerList { get; set; }
        public List<EmploymentCodeListModel> EmploymentCodeList { get; set; }
        public List<TaxJuristictionCodeListModel> TaxJuristictionCodeList { get; set; }
        /// <summary>
        /// Zero-based tab index from 0 to TAB_COUNT - 1. Tab 0 is the only tab whose Next starts a
        /// load.
        /// </summary>
        int _selectedTab;
        /// <summary>
        /// Stays null until Load_Results runs. The AgentIndicatorCode getter and IsAgentVisible
        /// check for null before reading it.
        /// </summary>
        Models.PayrollForm.Employer _employerModel = null;
        /// <summary>
        /// These backing fields hold the values given to the constructor. DoNext sends them to
        /// LoadAsync; they are not copied into EmployerModel here.
        /// </summary>
        string _softwareVendorCode;
        string _FederalIDNumber;
        string _EmployerName;
        string _Address1;
        string _Address2;
        string _City;
        string _State;
        string _Zip;
        string _Phone;
        string _Fax;

        /// <summary>
        /// Number of wizard tabs. Index 3 (TAB_COUNT - 1) is the last tab and the only one where
        /// IsFinishEnabled is true.
        /// </summary>
        const int TAB_COUNT = 4;

        public int SelectedTab
        {
            get { return _selectedTab; }
            // IsNextEnabled and IsFinishEnabled are computed from this index, so the setter raises
            // their change notifications as well. Without that, the buttons would keep the state
            // of the previous tab.
            set
            {
                _selectedTab = value;
                NotifyPropertyChanged("SelectedTab");
                NotifyPropertyChanged("IsNextEnabled");
                NotifyPropertyChanged("IsFinishEnabled");
            }
        }

        public bool IsAgentVisible
        {
            get
            {
                // True only for Agent2678. The other three agent codes, and a model that has not
                // loaded yet, hide the agent fields.
                if (EmployerModel != null && EmployerModel.AgentIndicatorCode == Models.PayrollForm.Employer.AgentIndicatorCodeEnum.Agent2678)
                    return true;
                else
                    return false;
            }
        }

        public Models.PayrollForm.Employer.AgentIndicatorCodeEnum  AgentIndicatorCode
        {
            get
            {
                if (EmployerModel != null)
                return EmployerModel.AgentIndicatorCode;
            else
                return  Models.PayrollForm.Employer.AgentIndicatorCodeEnum.None;
        }
            // Writes straight into EmployerModel, so it assumes a model has been loaded. It also
            // raises IsAgentVisible, because that property depends on this value.
            set
            {
                EmployerModel.AgentIndicatorCode = value;
                NotifyPropertyChanged("AgentIndicatorCode");
                NotifyPropertyChanged("IsAgentVisible");
            }
        }
        /// <summary>
        /// Each argument goes through its public setter, so each one raises a change notification.
        /// The lookup lists are then built, each in alphabetical order of display name, which is
        /// the order a bound list shows them.
        /// </summary>
        public PayrollElectronicW2ViewModel(string fedIDNumber, string employerName, 
            string address1, string address2, string city, string state, string zip, string phone, string fax,
            string softwareVendorCode
            )
        {
            FederalIDNumber = fedIDNumber;
            EmployerName = employerName;
            Address1 = address1;
            Address2 = address2;
            City = city;
            State = state;
            Zip = zip;
            Phone = phone;
            Fax = fax;
            SoftwareVendorCode = softwareVendorCode;
            // Preparer code choices for the Employer model.
            PreparerCodeList = new List<PreparerCodeListModel>();
            PreparerCodeList.Add(new PreparerCodeListModel() { Value = Models.PayrollForm.Employer.PreparerCodeEnum.AccountingFirm, Name = "Accounting Firm" });
            PreparerCodeList.Add(new PreparerCodeListModel() { Value = Models.PayrollForm.Employer.PreparerCodeEnum.Other, Name = "Other" });
            PreparerCodeList.Add(new PreparerCodeListModel() { Value = Models.PayrollForm.Employer.PreparerCodeEnum.ParentCompany, Name = "Parent Company" });
            PreparerCodeList.Add(new PreparerCodeListModel() { Value = Models.PayrollForm.Employer.PreparerCodeEnum.SelfPrepared, Name = "Self Prepared" });
            PreparerCodeList.Add(new PreparerCodeListModel() { Value = Models.PayrollForm.Employer.PreparerCodeEnum.ServiceBureau, Name = "Service Bureau" });

            // Agent indicator choices. Picking "Agent 2678" through AgentIndicatorCode is what
            // makes IsAgentVisible true.
            AgentIndicatorCodeList = new List<AgentIndicatorCodeListModel>();
            AgentIndicatorCodeList.Add(new AgentIndicatorCodeListModel() { Value = Models.PayrollForm.Employer.AgentIndicatorCodeEnum.Agent2678, Name = "Agent 2678" });
            AgentIndicatorCodeList.Add(new AgentIndicatorCodeListModel() { Value = Models.PayrollForm.Employer.AgentIndicatorCodeEnum.Agent3504, Name = "Agent 3504" });
            AgentIndicatorCodeList.Add(new AgentIndicatorCodeListModel() { Value = Models.PayrollForm.Employer.AgentIndicatorCodeEnum.CommonPaymaster, Name = "Common Paymaster" });
            AgentIndicatorCodeList.Add(new AgentIndicatorCodeListModel() { Value = Models.PayrollForm.Employer.AgentIndicatorCodeEnum.None, Name = "None" });

            KindOfEmployerList = new List<KindOfEmployerListModel>();
            KindOfEmployerList.Add(new KindOfEmployerListModel() { Value = Models.PayrollForm.Employer.KindOfEmployerEnum.FederalGovernment, Name = "Federal Government" });
            KindOfEmployerList.Add(new KindOfEmployerListModel() { Value = Models.PayrollForm.Employer.KindOfEmployerEnum.NoneApply, Name = "None Apply" });
            KindOfEmployerList.Add(new KindOfEmployerListModel() { Value = Models.PayrollForm.Employer.KindOfEmployerEnum.StateAndLocalGovernmentEmployer, Name = "State And Local Government Employer" });
            KindOfEmployerList.Add(new KindOfEmployerListModel() { Value = Models.PayrollForm.Employer.KindOfEmployerEnum.StateAndLocalTaxExemptEmployer, Name = "State And Local Tax Exempt Employer" });
            KindOfEmployerList.Add(new KindOfEmployerListModel() { Value = Models.PayrollForm.Employer.KindOfEmployerEnum.TaxExemptEmployer, Name = "Tax Exempt Employer" });
        // Employment code choices. There are seven entries, including both Regular and Regular All
        // Others.
        EmploymentCodeList = new List<EmploymentCodeListModel>();
            EmploymentCodeList.Add(new EmploymentCodeListModel() { Value = Models.PayrollForm.Employer.EmploymentCodeEnum.Agriculture, Name = "Agriculture" });
            EmploymentCodeList.Add(new EmploymentCodeListModel() { Value = Models.PayrollForm.Employer.EmploymentCodeEnum.Household, Name = "Household" });
            EmploymentCodeList.Add(new EmploymentCodeListModel() { Value = Models.PayrollForm.Employer.EmploymentCodeEnum.MedicareQualifiedGov, Name = "Medicare Qualified Gov" });
            EmploymentCodeList.Add(new EmploymentCodeListModel() { Value = Models.PayrollForm.Employer.EmploymentCodeEnum.Military, Name = "Military" });
            EmploymentCodeList.Add(new EmploymentCodeListModel() { Value = Models.PayrollForm.Employer.EmploymentCodeEnum.Railroad, Name = "Railroad" });
            EmploymentCodeList.Add(new EmploymentCodeListModel() { Value = Models.PayrollForm.Employer.EmploymentCodeEnum.Regular, Name = "Regular" });
            EmploymentCodeList.Add(new EmploymentCodeListModel() { Value = Models.PayrollForm.Employer.EmploymentCodeEnum.RegularAllOthers, 
                Name = "Regular All Others" });

            // Tax jurisdiction choices. Normal is listed in alphabetical place among the territory
            // names.
            TaxJuristictionCodeList = new List<TaxJuristictionCodeListModel>();
            TaxJuristictionCodeList.Add(new TaxJuristictionCodeListModel() { Value = Models.PayrollForm.Employer.TaxJuristictionCodeEnum.AmericanSamoa, Name = "American Samoa" });
            TaxJuristictionCodeList.Add(new TaxJuristictionCodeListModel() { Value = Models.PayrollForm.Employer.TaxJuristictionCodeEnum.Guam, Name = "Guam" });
            TaxJuristictionCodeList.Add(new TaxJuristictionCodeListModel() { Value = Models.PayrollForm.Employer.TaxJuristictionCodeEnum.Normal, Name = "Normal" });
            TaxJuristictionCodeList.Add(new TaxJuristictionCodeListModel() { Value = Models.PayrollForm.Employer.TaxJuristictionCodeEnum.NorthernMarianaIslands, 
                Name = "Northern Mariana Islands" });
            TaxJuristictionCodeList.Add(new TaxJuristictionCodeListModel() { Value = Models.PayrollForm.Employer.TaxJuristictionCodeEnum.PuertoRico, Name = "Puerto Rico" });
            TaxJuristictionCodeList.Add(new TaxJuristictionCodeListModel() { Value = Models.PayrollForm.Employer.TaxJuristictionCodeEnum.VirginIslands, Name = "Virgin Islands" });
        }

        public  Models.PayrollForm.Employer  EmployerModel
        {
            get { return _employerModel; }
            // Only EmployerModel is announced here. Properties that read from the model, such as
            // AgentIndicatorCode, raise their own notifications only through their own setters.
            set
            {
                _employerModel = value;
                NotifyPropertyChanged("EmployerModel");
            }
        }
        /// <summary>
        /// DoNext turns this value into a date range running from January 1 to December 31 of the
        /// same year. It is also passed to RenderW2File at Finish.
        /// </summary>
        public int TaxYear
        {
            get { return _taxYear; }
            set { _taxYear = value; NotifyPropertyChanged("TaxYear"); }
        }

        /// <summary>
        /// Given to the constructor and used only at Finish, as an argument to RenderW2File.
        /// </summary>
        public string SoftwareVendorCode
        {
            get { return _softwareVendorCode; }
            set { _softwareVendorCode = value; NotifyPropertyChanged("SoftwareVendorCode"); }
        }

        public string FederalIDNumber
        {
            get
            {
                return _FederalIDNumber;
            }
            set
            {
                _FederalIDNumber = value;
                NotifyPropertyChanged("FederalIDNumber");
            }
        }
        public string EmployerName
        {
            get
            {
                return _EmployerName;
            }
            set
            {
                _EmployerName = value;
                NotifyPropertyChanged("EmployerName");
            }
        }
        public string Address1
        {
            get
            {
                return _Address1;
            }
            set
            {
                _Address1 = value;
                NotifyPropertyChanged("Address1");
            }
        }
        public string Address2
        {
            get
            {
                return _Address2;
            }
            set
            {
                _Address2 = value;
                NotifyPropertyChanged("Address2");
            }
        }
        public string City
        {
            get
            {
                return _City;
            }
            set
            {
                _City = value;
                NotifyPropertyChanged("City");
            }
        }
        public string State
        {
            get
            {
                return _State;
            }
            set
            {
                _State = value;
                NotifyPropertyChanged("State");
            }
        }
        public string Zip
        {
            get
            {
                return _Zip;
            }
            set
            {
                _Zip = value;
                NotifyPropertyChanged("Zip");
            }
        }
        public string Phone
        {
            get
            {
                return _Phone;
            }
            set
            {
                _Phone = value;
                NotifyPropertyChanged("Phone");
            }
        }
        public string Fax
        {
            get
            {
                return _Fax;
            }
            set
            {
                _Fax = value;
                NotifyPropertyChanged("Fax");
            }
        }

        public bool IsResub
        {
            get { return _isResub; }
            set { _isResub = value; NotifyPropertyChanged("IsResub"); }
        }
        /// <summary>
        /// Starts as an empty string rather than null.
        /// </summary>
        public string ResubFileIndicator
        {
            get { return _resubFileIndicator; }
            set { _resubFileIndicator = value; NotifyPropertyChanged("ResubFileIndicator"); }
        }
        public bool IsNextEnabled
        {
            get
            {
                // With TAB_COUNT 4, Next is enabled on tabs 0, 1 and 2 and disabled on tab 3.
                if (SelectedTab < TAB_COUNT - 1)
                    return true;
                else
                    return false;
            }
        }
        public bool IsFinishEnabled
        {
            get
            {
                // Exactly one tab, the last, enables Finish, so Next and Finish are never enabled
                // together.
                if (SelectedTab == TAB_COUNT - 1)
                    return true;
                else
                    return false;
            }
        }

        /// <summary>
        /// A new relay command is built on every read and wraps DoNext. The Busy check and the
        /// tab-range check live in DoNext itself, not in the command.
        /// </summary>
        public ICommand NextCommand
        {
            get
            {
                return new MvvmRelayCommand(DoNext);
            }
        }
        public void DoNext()
        {
            if ( Busy)
                return;
            // On the last tab this test fails and DoNext does nothing, even if it is called
            // directly.
            if (SelectedTab < TAB_COUNT - 1)
            {
                if (SelectedTab == 0)
                {
                    // Only 0 is treated as invalid; the error is shown and the tab stays where it
                    // is.
                    if (TaxYear == 0)
                    {
                        Dispatcher.ReportError("Error", "You must enter a valid year");
                        return;
                    }
                    // Busy is set before the asynchronous call. Until Load_Results clears it,
                    // repeated Next clicks, Prev and Finish all return at once.
                    Busy = true;
                    DateTime start = new DateTime(TaxYear, 1, 1);
                    // start.AddYears(1) is January 1 of the next year, and AddDays(-1) steps back
                    // to December 31 of the tax year. The range therefore covers the whole tax
                    // year, inclusive.
                    DateTime end = start.AddYears(1).AddDays(-1);
                    // Load_Results is the completion callback. The constructor fields are sent as
                    // they stand, with an empty string passed between EmployerName and Address1.
                    PayrollForm.LoadAsync(Load_Results, start, end, FederalIDNumber,
                            EmployerName, "", Address1, Address2, City, State, Zip, Phone, Fax);
                }
                else
                {
                    // Tabs 1 and 2 move forward without any checks.
                    SelectedTab++;
                }
            }
        }

        /// <summary>
        /// The order matters. The model is stored first so the next tab binds to loaded data. Busy
        /// is cleared so the commands work again. Finally the index moves from 0 to 1. Busy is
        /// cleared only here, so the wizard stays blocked until the callback runs.
        /// </summary>
        void Load_Results (Models.PayrollForm.Employer m)
        {
            EmployerModel = m;
            Busy = false;
            SelectedTab++;
        }
        public ICommand PrevCommand
        {
            get
            {
                return new MvvmRelayCommand(DoPrev);
            }
        }
        /// <summary>
        /// Steps back by one tab and stops at 0. If the user returns to tab 0 and presses Next
        /// again, LoadAsync runs again and replaces EmployerModel, losing values set on later tabs
        /// such as AgentIndicatorCode.
        /// </summary>
        public void DoPrev()
        {
            if (Busy)
                return;
            if (SelectedTab > 0)
                SelectedTab--;
        }

        public ICommand FinishCommand
        {
            get
            {
                return new MvvmRelayCommand(DoFinish);
            }
        }
        /// <summary>
        /// Checks only Busy, not the current tab. The UI relies on IsFinishEnabled to offer Finish
        /// on the last tab only.
        /// </summary>
        public void DoFinish()
        {
            if (Busy)
                return;

            // Suggests W2.txt in the user's Personal (Documents) folder; the user can change both
            // the name and the folder.
            SaveFileDialog sfd = new SaveFileDialog() { Title = "Select your W2 Save File", FileName = "W2.txt",
                InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal) };
            // ShowDialog returns a nullable bool. Anything other than true, such as a cancel,
            // leaves the wizard open with nothing written.
            if (sfd.ShowDialog() == true)
            {
                try
                {
                    // The whole file text is rendered before the file is opened, so an exception
                    // during rendering leaves no file created.
                    var str = RenderPayrollFile2012.RenderW2File(EmployerModel, TaxYear, SoftwareVendorCode, IsResub, ResubFileIndicator);
                    // The StreamWriter(path) constructor creates the file, or overwrites an
                    // existing one, and writes UTF-8 text.
                    StreamWriter sw = new StreamWriter(sfd.FileName);
                    sw.Write(str);
                    sw.Close();
                    // Reached only after the write succeeds. Closing the wizard is the last step
                    // on the success path.
                    Dispatcher.Close();
                }
                catch (Exception ex)
                {
                    // Any failure, during rendering or during the write, is shown as its exception
                    // message. The wizard stays open so the user can try again.
                    Dispatcher.ReportError("Error", ex.Message);
                }
            }


            
        }
    }
}
