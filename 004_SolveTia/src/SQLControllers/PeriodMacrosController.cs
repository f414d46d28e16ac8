/*
 * Resolves a report filter's period macro into lower and upper period strings in yyyyMM form.
 * Calculate acts only on period-type filters and fills both bounds through ValueFrom and ValueTo.
 * Each of those calls Value and keeps one of its two results, so the whole calculation runs twice.
 * The current period is the open accounting period under ESC and the logon month otherwise. Fiscal
 * years follow the journal's fiscal year records under ESC and the calendar year otherwise.
 */
using System;

namespace SolveTia.SQLControllers
{
    public class PeriodMacrosController : SQLControllerBase
    {
        public static void Calculate(Models.ReportViewFilterModel filter)
        {
            if (filter.FieldType == Models.ReportViewFilterModel.FieldTypeEnum.TypePeriod)
            {
                filter.FilterLowerBound = ValueFrom(filter.FilterPeriodMacro);
                filter.FilterUpperBound = ValueTo(filter.FilterPeriodMacro);
            }
        }

        public static string ValueFrom(Models.ReportViewFilterModel.FilterPeriodMacroEnum Macro)
        {
            return Value(Macro, false);
        }

        public static string ValueTo(Models.ReportViewFilterModel.FilterPeriodMacroEnum Macro)
        {
            return Value(Macro, true);
        }

        /// <summary>
        /// Value parses the first four characters as the year and the next two as the month, so
        /// this string must keep that layout.
        /// </summary>
        private static string CurrentPeriod
        {
            get
            {
                if (ESCBase.ESCBase.Properties.AcctPackageInt == Models.PropertiesModel.AcctPackageEnum.ESC)
                    return ESCBase.ESCBase.Properties.OpenPeriod;

                return ESCBase.ESCBase.LogonDate.ToString("yyyyMM");
            }
        }


        /// <summary>
        /// PrevFiscalPeriod ends up as the lower bound and CurrentFiscalPeriod as the upper bound
        /// for every macro. A bound the chosen case never sets comes back as an empty string.
        /// CurrentPeriod and PreviousPeriod set only the lower bound.
        /// </summary>
        private static string Value(Models.ReportViewFilterModel.FilterPeriodMacroEnum Macro, bool ToPeriod)
        {
            string PrevFiscalPeriod = string.Empty;
            string CurrentFiscalPeriod = string.Empty;
            switch (Macro)

            {
                case Models.ReportViewFilterModel.FilterPeriodMacroEnum.CurrentPeriod:
                    PrevFiscalPeriod = CurrentPeriod;
                    break;

                case Models.ReportViewFilterModel.FilterPeriodMacroEnum.PreviousFiscalYear:
                    {
                        string s = CurrentPeriod;

                        if (ESCBase.ESCBase.Properties.AcctPackageInt == Models.PropertiesModel.AcctPackageEnum.ESC)
                        {
                            try
                            {

                                // The upper bound is set before the earlier fiscal year is loaded.
                                // If only that second load throws, the catch returns an upper
                                // bound with an empty lower bound. If an earlier load throws, both
                                // bounds stay empty.
                                Models.JournalPeriodModel journalPeriodModel = SQLControllers.JournalPeriodController.Load(s);
                                Models.JournalFiscalYearModel journalFiscalYearModel = SQLControllers.JournalFiscalYearController.Load(journalPeriodModel.FiscalID);

                                DateTime dt = journalFiscalYearModel.StartDate;
                                dt = dt.AddMonths(-1);
                                CurrentFiscalPeriod = dt.ToString("yyyyMM"); //last period of previous fiscal year

                                journalFiscalYearModel = SQLControllers.JournalFiscalYearController.Load(journalFiscalYearModel.Counter - 1);

                                dt = journalFiscalYearModel.StartDate;
                                PrevFiscalPeriod = dt.ToString("yyyyMM"); //first period in previous fiscal year
                            }
                            catch
                            {
                                // if we are in the first year of a company's existence,
                                // then don't return a previous fiscal year
                            }
                        }
                        else
                        {
                            // The day before January 1 of the current year lies in the previous
                            // year. So a current period in year Y gives bounds of Y-1 month 01 and
                            // Y-1 month 12.
                            int year = int.Parse(s.Substring(0, 4));
                            DateTime dt = new DateTime(year, 1, 1);
                            DateTime dtPrev = dt.AddDays(-1);
                            CurrentFiscalPeriod = dtPrev.ToString("yyyyMM");
                            dt = new DateTime(dtPrev.Year, 1, 1);
                            PrevFiscalPeriod = dt.ToString("yyyyMM");
                        }
                    }
                    break;

                case Models.ReportViewFilterModel.FilterPeriodMacroEnum.PreviousPeriod:
                    {
                        string s = CurrentPeriod;
                        // AddMonths crosses year boundaries, so a current period in January of
                        // year Y yields December of year Y-1.
                        int month = int.Parse(s.Substring(4, 2));
                        int year = int.Parse(s.Substring(0, 4));
                        DateTime dt = new DateTime(year, month, 1);
                        dt = dt.AddMonths(-1);
                        PrevFiscalPeriod = dt.ToString("yyyyMM");
                    }
                    break;

                case Models.ReportViewFilterModel.FilterPeriodMacroEnum.ThisFiscalYear:
                    {
                        string s = CurrentPeriod;
                        if (ESCBase.ESCBase.Properties.AcctPackageInt == Models.PropertiesModel.AcctPackageEnum.ESC)
                        {
                            try
                            {
                                Models.JournalPeriodModel journalPeriodModel = SQLControllers.JournalPeriodController.Load(s);
                                Models.JournalFiscalYearModel journalFiscalYearModel = SQLControllers.JournalFiscalYearController.Load(journalPeriodModel.FiscalID);

                                DateTime dt = journalFiscalYearModel.StartDate;
                                PrevFiscalPeriod = dt.ToString("yyyyMM"); //first period in this fiscal year
                                // Both bounds are assigned only after both loads succeed, so any
                                // failure leaves both empty.
                                CurrentFiscalPeriod = s;
                            }
                            catch
                            {
                                // if we are in the first year of a company's existence,
                                // then don't return this fiscal year
                            }
                        }
                        else
                        {
                            // Outside ESC, the year runs from month 01 of the current period's
                            // year up to the current period itself.
                            int year = int.Parse(s.Substring(0, 4));
                            DateTime dt = new DateTime(year, 1, 1);
                            PrevFiscalPeriod = dt.ToString("yyyyMM");
                            CurrentFiscalPeriod = s;
                        }
                    }
                    break;
            }
            if (!ToPeriod)
                return PrevFiscalPeriod;
            else
                return CurrentFiscalPeriod;

        }
    }
}
