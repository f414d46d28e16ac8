/*
 * Builds a one-row CSV dashboard for a month the user picks. The constructor loads the selectable
 * periods and the active departments. The user then marks each department as Service, Install or
 * Other and picks a folder. ExportCommand runs Export, which uses the yyyyMM string in
 * SelectedPeriod to sum sales-summary rows for that month and for the same month a year earlier,
 * and to count employees, agreements and customers. Save then writes a header line and a value
 * line, both built by reflection over ExportModel's properties. Failures in Export or Save are
 * shown through Dispatcher.ReportError instead of being thrown.
 */
using SolveTia.Models;
using SolveTia.SQLControllers;
using SolveTia.Services.ExportServices;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using SolveTia.ESCBase;
using SolveTia.MvvmFramework;
using System.Collections.ObjectModel;
using System.Windows.Input;
using System.Windows.Forms;
using System.Reflection;

namespace SolveTia.ViewModels
{
    public class ServiceRoundtableExportViewModel : BaseViewModel
    {
        /// <summary>
        /// Holds a period ID in yyyyMM form. Export parses the first four characters as the year
        /// and the next two as the month, so any other shape throws inside Export's catch block. It
        /// stays null until FillFinancialPeriods picks a default.
        /// </summary>
        private string _selectedPeriod = null;
        public string SelectedPeriod
        {
            get
            {
                return _selectedPeriod;
            }
            set
            {
                _selectedPeriod = value;
                NotifyPropertyChanged("SelectedPeriod");
            }
        }

        /// <summary>
        /// Holds a folder, not a file name; Save appends \SRTDashboard.csv to it. While it is
        /// empty, ExportCommand refuses to export.
        /// </summary>
        private string _filepath = "";
        public string FilePath
        {
            get
            {
                return _filepath;
            }
            set
            {
                _filepath = value;
                NotifyPropertyChanged("FilePath");
            }
        }

        /// <summary>
        /// Holds one entry per active department, sorted by department code. The Service, Install
        /// and Other flags the user sets on these entries decide which sales totals each
        /// department's rows feed.
        /// </summary>
        private ObservableCollection<DepartmentSelect> _departments = new ObservableCollection<DepartmentSelect>();
        public ObservableCollection<DepartmentSelect> Departments
        {
            get
            {
                return _departments;
            }
            set
            {
                _departments = value;
                NotifyPropertyChanged("Departments");
            }
        }

        /// <summary>
        /// Holds the period list the user chooses from. Each entry's PeriodID is the value copied
        /// into SelectedPeriod.
        /// </summary>
        private ObservableCollection<JournalPeriodModel> _periods = new ObservableCollection<JournalPeriodModel>();
        public ObservableCollection<JournalPeriodModel> Periods
        {
            get
            {
                return _periods;
            }
            set
            {
                _periods = value;
                NotifyPropertyChanged("Periods");
            }
        }

        /// <summary>
        /// The constructor fills the two collections through Add on the existing instances, so
        /// bound views see the items without a property-changed event for the collection itself.
        /// </summary>
        public ServiceRoundtableExportViewModel()
        {
            FillFinancialPeriods();
            FillDepartments();
        }

        /// <summary>
        /// With the ESC accounting package, periods come from the journal period table. Otherwise
        /// twelve months are generated, ending at the current month. Either way, a default
        /// selection is chosen afterwards.
        /// </summary>
        private void FillFinancialPeriods()
        {
            if (ESCBase.ESCBase.Properties.AcctPackageInt == PropertiesModel.AcctPackageEnum.ESC)
            {
                //fill if using Journals:
                List<JournalPeriodModel> jps = JournalPeriodController.List();
                foreach (var jp in jps)
                {
                    Periods.Add(jp);
                }
            }
            else
            {
                //fill if not using Journals:
                DateTime dt = DateTime.Now;

                // Produces twelve IDs, newest first, stepping back one month per pass. AddMonths
                // handles the year rollover, so a January step yields December of the previous
                // year. If run in March, the list starts at that year's month 03 and ends at the
                // previous year's month 04.
                for (int i = 0; i < 12; i++)
                {
                    Periods.Add(new JournalPeriodModel()
                    {
                        PeriodID = dt.ToString("yyyyMM")
                    });

                    dt = dt.AddMonths(-1);
                }
            }
            // The default selection is the previous month when the list contains it, otherwise the
            // first entry. For the generated list, the previous month is normally the second
            // entry. An empty journal list leaves SelectedPeriod null.
            if (Periods.Count > 0)
            {
                DateTime dt = DateTime.Now;
                dt = dt.AddMonths(-1);
                string sel = dt.ToString("yyyyMM");
                List<JournalPeriodModel> d = Periods.Where(n => n.PeriodID.Equals(sel)).ToList();
                if (d.Count > 0)
                    SelectedPeriod = d[0].PeriodID;
                else
                    SelectedPeriod = Periods[0].PeriodID;
            }
        }

        /// <summary>
        /// Loads only departments whose Department_Active filter is true, sorted by
        /// Department_Dept. Each one is wrapped in a DepartmentSelect with all three flags false.
        /// </summary>
        private void FillDepartments()
        {
            SQLControllerListCriteriaModel cm = new SQLControllerListCriteriaModel();

            cm.Filter.Add(new SQLControllerListFilterField()
            {
                Field = SchemaValueEnum.Department_Active,
                ValueLBound = true
            });

            //sort
            cm.Sort.Add(new SQLControllerListSortField()
            {
                Field = SchemaValueEnum.Department_Dept
            });

            var departments = DepartmentController.List(cm);

            foreach (DepartmentModel dm in departments)
            {
                Departments.Add(new DepartmentSelect()
                {
                    Department = dm
                });
            }
        }

        /// <summary>
        /// Each read of the property builds a new command. With no folder chosen it reports an
        /// error and leaves the dialog open. Otherwise it exports and closes the dialog. The close
        /// also happens after Export has reported an error, because Export catches its own
        /// exceptions.
        /// </summary>
        public ICommand ExportCommand
        {
            get
            {
                return new MvvmRelayCommand<string>((d) =>
                {
                    if (string.IsNullOrEmpty(FilePath))
                    {
                        Dispatcher.ReportError("Select Path", "You must select a path before exporting.");
                    }
                    else
                    {
                        Export();
                        Dispatcher.Close();
                    }

                });
            }
        }

        /// <summary>
        /// Fills an ExportModel in sequence: last-year sales, current-period sales split by
        /// department role, headcount, the agreement-to-customer ratio, agreements added, and total
        /// agreements. Any exception from parsing, querying or dividing stops the sequence, and no
        /// file is written.
        /// </summary>
        private void Export()
        {
            try
            {
                ExportModel model = new ExportModel();
                // For a period yyyyMM, Year gets the first four digits and Month the last two. A
                // period shorter than six characters makes Substring throw, and the catch below
                // handles it.
                model.Year = int.Parse(SelectedPeriod.Substring(0, 4));
                model.Month = int.Parse(SelectedPeriod.Substring(4, 2));

                // Moves to the first day of the same month one year earlier, then formats it as
                // yyyyMM. For example, month 07 of a year yields month 07 of the year before.
                DateTime d = new DateTime(model.Year, model.Month, 1);
                d = d.AddYears(-1);
                string ld = d.ToString("yyyyMM");

                SQLControllerListCriteriaModel cm = new SQLControllerListCriteriaModel();

                cm.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = SchemaValueEnum.ViewSRTSalesSummary_Period,
                    ValueLBound = ld
                });

                var salesSummary = ViewSRTSalesSummaryController.List(cm);

                // Each summary row is compared with every department by Dept code. A row whose
                // department is not in Departments adds nothing. The condition is true when any of
                // Install, Service or Other is set, so departments left with no flag are excluded
                // from sales. A Service department row with Amount 100 adds 100.
                foreach (ViewSRTSalesSummaryModel vssm in salesSummary)
                {
                    foreach (DepartmentSelect ds in Departments)
                    {
                        if (vssm.Dept.Equals(ds.Department.Dept))
                        {
                            if (!(ds.Install == false && ds.Service == false) || ds.Other == true)
                                model.Last_Year_Sales += vssm.Amount;
                        }
                    }
                }

                cm = new SQLControllerListCriteriaModel();

                cm.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = SchemaValueEnum.ViewSRTSalesSummary_Period,
                    ValueLBound = SelectedPeriod
                });

                salesSummary = ViewSRTSalesSummaryController.List(cm);

                // Uses the same matching for the selected period. Any flagged department adds to
                // Actual_Sales, Service departments also feed the service totals, and Install
                // departments also feed the installation totals. The setters keep at most one flag
                // true, so a row reaches at most one of those two groups.
                foreach (ViewSRTSalesSummaryModel vssm in salesSummary)
                {
                    foreach (DepartmentSelect ds in Departments)
                    {
                        if (vssm.Dept.Equals(ds.Department.Dept))
                        {
                            if (!(ds.Install == false && ds.Service == false) || ds.Other == true)
                                model.Actual_Sales += vssm.Amount;

                            if (ds.Service)
                            {
                                model.Actual_Service += vssm.Amount;
                                model.Nbr_Service_Invoices += vssm.InvoiceCount;
                                model.Labor_Cost_for_Service += vssm.LaborCost;
                            }

                            if (ds.Install)
                            {
                                model.Actual_Installation_Sales += vssm.Amount;
                                model.Nbr_Installations += vssm.InvoiceCount;
                                model.Labor_Cost_for_Installs += vssm.LaborCost;
                            }
                        }
                    }
                }

                cm = new SQLControllerListCriteriaModel();

                cm.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = SchemaValueEnum.Employee_Active,
                    ValueLBound = true
                });

                // FieldList restricts the query to the employee ID column, because only the number
                // of rows returned is used.
                cm.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = SchemaValueEnum.Employee_IsUnassignedTech,
                    ValueLBound = ""
                });//this gives us empl that are not UnassignedTech

                cm.FieldList.Add(BaseModel.DBNameFromSchemaValue(SchemaValueEnum.Employee_ID));

                var employees = EmployeeController.List(cm);

                model.Headcount = employees.Count;

                // Computes the last day of the selected month as the first day plus one month
                // minus one day. For month 02 in a leap year, this gives the 29th.
                d = new DateTime(int.Parse(SelectedPeriod.Substring(0, 4)), int.Parse(SelectedPeriod.Substring(4, 2)), 1);
                d = d.AddMonths(1);
                DateTime ed = d.AddDays(-1);

                cm = new SQLControllerListCriteriaModel();

                // Counts active agreements whose original contract date falls between the fixed
                // lower date and month end, and whose expiration falls between month end and five
                // years later. This count is the numerator of the ratio below.
                cm.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = SchemaValueEnum.Agreement_Active,
                    ValueLBound = true
                });

                cm.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = SchemaValueEnum.Agreement_OriginalContractDate,
                    ValueLBound = new DateTime(1962, 1, 1),
                    ValueUBound = ed
                });

                cm.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = SchemaValueEnum.Agreement_ExpirationDate,
                    ValueLBound = ed,
                    ValueUBound = ed.AddYears(5)
                });

                cm.FieldList.Add(BaseModel.DBNameFromSchemaValue(SchemaValueEnum.Agreement_CustNo));
                cm.FieldList.Add(BaseModel.DBNameFromSchemaValue(SchemaValueEnum.Agreement_LocNo));
                cm.FieldList.Add(BaseModel.DBNameFromSchemaValue(SchemaValueEnum.Agreement_Agreement));

                var agmts = AgreementController.List(cm);

                int Active_Agmts = agmts.Count;

                cm = new SQLControllerListCriteriaModel();

                cm.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = SchemaValueEnum.Customer_Active,
                    ValueLBound = true
                });

                cm.FieldList.Add(BaseModel.DBNameFromSchemaValue(SchemaValueEnum.Customer_CustNo));

                // The customer count comes from CustomerController.List with IncludeInactive
                // false.
                CustomerSearchCriteriaModel vm = new CustomerSearchCriteriaModel();
                vm.IncludeInactive = false;

                var customers = CustomerController.List(vm);

                int Active_Customers = customers.Count;

                // Gives the percentage of active customers covered by an agreement. For example,
                // 150 agreements against 600 customers gives 25. With zero customers, the decimal
                // division throws DivideByZeroException, and the catch below reports it, so no
                // file is written.
                model.Svc_Agmt_Cust_fs_Active_Cust_per_ = (decimal)Active_Agmts / (decimal)Active_Customers * 100;

                // Rebuilds the first and last day of the selected month, so that Agmts_Added
                // counts agreements whose original contract date falls inside that month.
                d = new DateTime(int.Parse(SelectedPeriod.Substring(0, 4)), int.Parse(SelectedPeriod.Substring(4, 2)), 1);
                ed = d.AddMonths(1).AddDays(-1);

                cm = new SQLControllerListCriteriaModel();

                cm.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = SchemaValueEnum.Agreement_Active,
                    ValueLBound = true
                });

                cm.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = SchemaValueEnum.Agreement_OriginalContractDate,
                    ValueLBound = d,
                    ValueUBound = ed
                });

                cm.FieldList.Add(BaseModel.DBNameFromSchemaValue(SchemaValueEnum.Agreement_CustNo));
                cm.FieldList.Add(BaseModel.DBNameFromSchemaValue(SchemaValueEnum.Agreement_LocNo));
                cm.FieldList.Add(BaseModel.DBNameFromSchemaValue(SchemaValueEnum.Agreement_Agreement));

                agmts = AgreementController.List(cm);

                model.Agmts_Added = agmts.Count;

                cm = new SQLControllerListCriteriaModel();

                // Total_Agmts is measured against today's date, not the selected period. The two
                // expiration filters on the same field share ORGroup 1, which pairs the NULL test
                // with the range from today to fifty years ahead.
                cm.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = SchemaValueEnum.Agreement_Active,
                    ValueLBound = true
                });

                cm.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = SchemaValueEnum.Agreement_ExpirationDate,
                    ValueLBound = "NULL",
                    ORGroup = 1
                });

                cm.Filter.Add(new SQLControllerListFilterField()
                {
                    Field = SchemaValueEnum.Agreement_ExpirationDate,
                    ValueLBound = DateTime.Now.Date,
                    ValueUBound = DateTime.Now.AddYears(50).Date,
                    ORGroup = 1
                });


                cm.FieldList.Add(BaseModel.DBNameFromSchemaValue(SchemaValueEnum.Agreement_CustNo));
                cm.FieldList.Add(BaseModel.DBNameFromSchemaValue(SchemaValueEnum.Agreement_LocNo));
                cm.FieldList.Add(BaseModel.DBNameFromSchemaValue(SchemaValueEnum.Agreement_Agreement));

                agmts = AgreementController.List(cm);

                model.Total_Agmts = agmts.Count;

                // String properties are never assigned here, so they stay null and BuildRow writes
                // them as empty cells.
                Save(model);
            }
            catch(Exception ex)
            {
                Dispatcher.ReportError("Error", ex.Message);
            }
        }

        /// <summary>
        /// Writes exactly two lines, header then values, to SRTDashboard.csv in the chosen folder.
        /// File.WriteAllText replaces any existing file of that name. Write errors are reported and
        /// not rethrown.
        /// </summary>
        private void Save(ExportModel model)
        {
            try
            {
                string filepath = FilePath + "\\SRTDashboard.csv";

                StringBuilder sb = new StringBuilder();

                sb.AppendLine(BuildHeader(model));
                sb.AppendLine(BuildRow(model));

                System.IO.File.WriteAllText(filepath, sb.ToString());
            }
            catch (Exception ex)
            {
                Dispatcher.ReportError("Error", ex.Message);
            }
        }

        /// <summary>
        /// Derives column titles from ExportModel's public instance property names. BuildRow reads
        /// the same GetProperties result, so each header cell lines up with its value. A title is
        /// wrapped in double quotes only when it contains a space.
        /// </summary>
        private string BuildHeader(ExportModel model)
        {
            StringBuilder sb = new StringBuilder();
            Type t = typeof(ExportModel);

            PropertyInfo[] properties = t.GetProperties(BindingFlags.Public | BindingFlags.Instance);

            foreach (PropertyInfo p in properties)
            {
                string name = p.Name;

                // The multi-character tokens must be replaced before the final underscore-to-space
                // step, or their underscores would turn into spaces first. For example,
                // Svc_Agmt_Cust_fs_Active_Cust_per_ becomes Svc Agmt Cust/Active Cust. and is then
                // quoted. The _q_ tokens become doubled quote characters, which is how an embedded
                // quote is written inside a quoted CSV cell.
                name = name.Replace("_q_", "\"\"");

                name = name.Replace("_fs_", "/");

                name = name.Replace("_per_", ".");

                name = name.Replace("_", " ");

                if (sb.Length > 0)
                    sb.Append(",");

                if (name.Contains(" "))
                {
                    sb.Append("\"" + name + "\"");
                }
                else
                {
                    sb.Append(name);
                }
            }

            return sb.ToString();
        }

        /// <summary>
        /// Builds the value line in the same property order as the header. Null values and types
        /// other than string, decimal and int become empty cells. Decimals get two fractional
        /// digits, so 1234.5 becomes 1234.50 and 0 becomes 0.00. Ints print at least one digit. A
        /// value is quoted only when it contains a space.
        /// </summary>
        private string BuildRow(ExportModel model)
        {
            StringBuilder sb = new StringBuilder();
            Type t = typeof(ExportModel);

            PropertyInfo[] properties = t.GetProperties(BindingFlags.Public | BindingFlags.Instance);

            foreach (PropertyInfo p in properties)
            {
                Type pt = p.PropertyType;

                if (sb.Length > 0)
                    sb.Append(",");

                string val = "";

                if (p.GetValue(model) != null)
                {
                    if (pt == typeof(string))
                    {
                        val = p.GetValue(model).ToString();
                    }
                    else if (pt == typeof(decimal))
                    {
                        val = decimal.Parse(p.GetValue(model).ToString()).ToString("######0.00");
                    }
                    else if (pt == typeof(int))
                    {
                        val = int.Parse(p.GetValue(model).ToString()).ToString("####0");
                    }
                }

                if (val.Contains(" "))
                {
                    sb.Append("\"" + val + "\"");
                }
                else
                {
                    sb.Append(val);
                }
            }

            return sb.ToString();
        }

        /// <summary>
        /// Opens a folder picker. FilePath changes only when the dialog returns OK, so cancelling
        /// keeps the previous folder.
        /// </summary>
        public ICommand SelectPathCommand
        {
            get
            {
                return new MvvmRelayCommand<string>((d) =>
                {
                    FolderBrowserDialog dialog = new FolderBrowserDialog();
                    DialogResult result = dialog.ShowDialog();
                    if (result == System.Windows.Forms.DialogResult.OK)
                    {
                        FilePath = dialog.SelectedPath;
                    }
                });
            }
        }

        /// <summary>
        /// Closes the dialog without exporting anything.
        /// </summary>
        public ICommand CancelCommand
        {
            get
            {
                return new MvvmRelayCommand<string>((d) =>
                {
                    Dispatcher.Close();
                });
            }
        }

        /// <summary>
        /// Wraps a department with three role flags that exclude each other. Setting one flag true
        /// clears the other two. Setting a flag false clears nothing, so all three can be false,
        /// which keeps the department out of every sales total. The cross-calls stop because
        /// clearing a flag writes false, and writing false triggers no further changes.
        /// </summary>
        public class DepartmentSelect : BaseModel
        {
            public DepartmentModel Department { get; set; }
            private bool _Service = false;
            public bool Service
            {
                get
                {
                    return _Service;
                }
                set
                {
                    _Service = value;
                    NotifyPropertyChanged("Service");
                    if (value)
                    {
                        Install = false;
                        Other = false;
                    }

                }
            }
            private bool _Install = false;
            public bool Install
            {
                get
                {
                    return _Install;
                }
                set
                {
                    _Install = value;
                    NotifyPropertyChanged("Install");
                    if (value)
                    {
                        Service = false;
                        Other = false;
                    }
                }
            }
            private bool _Other = false;
            public bool Other
            {
                get
                {
                    return _Other;
                }
                set
                {
                    _Other = value;
                    NotifyPropertyChanged("Other");
                    if (value)
                    {
                        Install = false;
                        Service = false;
                    }
                }
            }
        }

        /// <summary>
        /// The property declaration order sets the CSV column order, and the property names encode
        /// the header text that BuildHeader decodes. Renaming, reordering or retyping a property
        /// changes the exported file. Only the int and decimal properties are filled by Export.
        /// </summary>
        public class ExportModel
        {
            /*
             Month:
            Sales Budget: $
            Last Year Sales: $
            NPBT Budget: $
            Last Year NPBT: $
            Why You Will Hit Budget:
            Monthly Goal For Working "On" The Business:
            Headcount:
            Actual Sales: $
            Actual Service: $
            Actual Installation Sales: $
            Nbr Service Invoices:
            Nbr Installations:
            Svc. Agmt.fs.Active Cust.(%):
            Agmts Lost:
            Agmts Added:
            Total Agmts:
            Service Calls Resulting in Presentations:
            Next Month Marketing Activity:
            Next Quarter Marketing Activity:
            Month End Cash: $
            Unused Credit: $
            Accounts Receivable: $
            Monthly Overhead: $
            Current Assets: $
            Current Liabilities: $
            Labor Cost for Service: $
            Labor Cost for Installs: $
            Actual NPBT: $
            Lessons Learned:
             */
            public int Year { get; set; }
            public int Month { get; set; }
            public string Sales_Budget { get; set; }
            public decimal Last_Year_Sales { get; set; }
            public string NPBT_Budget { get; set; }
            public string Last_Year_NPBT { get; set; }
            public string Why_You_Will_Hit_Budget { get; set; }
            /// <summary>
            /// BuildHeader decodes this name to Monthly Goal For Working ""On"" The Business, and
            /// the title is then wrapped in quotes.
            /// </summary>
            public string Monthly_Goal_For_Working__q_On_q__The_Business { get; set; }
            public int Headcount { get; set; }
            public decimal Actual_Sales { get; set; }
            public decimal Actual_Service { get; set; }
            public decimal Actual_Installation_Sales { get; set; }
            public int Nbr_Service_Invoices { get; set; }
            public int Nbr_Installations { get; set; }
            /// <summary>
            /// Holds a percentage, not a fraction, because Export multiplies the ratio by 100. Its
            /// header decodes to Svc Agmt Cust/Active Cust.
            /// </summary>
            public decimal Svc_Agmt_Cust_fs_Active_Cust_per_ { get; set; }
            public string Agmts_Lost { get; set; }
            public int Agmts_Added { get; set; }
            public int Total_Agmts { get; set; }
            public string Service_Calls_Resulting_in_Presentations { get; set; }
            public string Next_Month_Marketing_Activity { get; set; }
            public string Next_Quarter_Marketing_Activity { get; set; }
            public string Month_End_Cash { get; set; }
            public string Unused_Credit { get; set; }
            public string Accounts_Receivable { get; set; }
            public string Monthly_Overhead { get; set; }
            public string Current_Assets { get; set; }
            public string Current_Liabilities { get; set; }
            public decimal Labor_Cost_for_Service { get; set; }
            public decimal Labor_Cost_for_Installs { get; set; }
            public string Actual_NPBT { get; set; }
            public string Lessons_Learned { get; set; }
        }
    }
}
