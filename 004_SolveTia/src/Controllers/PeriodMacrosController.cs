/*
 * Turns a report filter's period macro into the period names used as its lower and upper bounds.
 * Neighbouring periods are found by their position in the supplied list.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using SolveTia.Models;

namespace SolveTia.Controllers
{
	public class PeriodMacrosController
	{
		#region Methods

		//*************************************************************************************************
		//  Methods
		//*************************************************************************************************
		public static void Calculate(ReportViewFilterModel filter, List<JournalPeriodModel> Periods, string CurrentPeriodID)
		{
			// Only period-type filters are changed; other filters keep their bounds.
			if (filter.FieldType == ReportViewFilterModel.FieldTypeEnum.TypePeriod)
			{
				filter.FilterLowerBound = ValueFrom(filter.FilterPeriodMacro, Periods, CurrentPeriodID);
				filter.FilterUpperBound = ValueTo(filter.FilterPeriodMacro, Periods, CurrentPeriodID);
			}
		}

		public static string ValueFrom(ReportViewFilterModel.FilterPeriodMacroEnum Macro, List<JournalPeriodModel> Periods, string CurrentPeriodID)
		{
			return Value(Macro, false, Periods, CurrentPeriodID);
		}

		public static string ValueTo(ReportViewFilterModel.FilterPeriodMacroEnum Macro, List<JournalPeriodModel> Periods, string CurrentPeriodID)
		{
			return Value(Macro, true, Periods, CurrentPeriodID);
		}

		//*************************************************************************************************
		//  Methods
		//*************************************************************************************************
		private static string Value(ReportViewFilterModel.FilterPeriodMacroEnum Macro, bool ToPeriod, List<JournalPeriodModel> Periods, string CurrentPeriodID)
		{
			// Value builds both ends of the range, and ToPeriod picks which one to return, so
			// ValueFrom and ValueTo each run the same switch.
			string fromPeriod = string.Empty;
			string toPeriod = string.Empty;

			switch (Macro)
			{
				case ReportViewFilterModel.FilterPeriodMacroEnum.CurrentPeriod:
					fromPeriod = CurrentPeriodID;
					break;

				case ReportViewFilterModel.FilterPeriodMacroEnum.PreviousFiscalYear:
					break;

				case ReportViewFilterModel.FilterPeriodMacroEnum.PreviousPeriod:
					// Needs exactly one period named CurrentPeriodID and takes the entry before it
					// in list order, so Periods must be ordered by time. With [P1, P2, P3] and
					// current P2, the result is P1. A first or unmatched current period leaves the
					// result empty.
					List<JournalPeriodModel> findPreviousPeriods = Periods.Where(n => n.Name.Equals(CurrentPeriodID)).Select(n => n).ToList();
					if (findPreviousPeriods.Count == 1)
					{
						JournalPeriodModel FoundPeriodModel = findPreviousPeriods[0];
						int foundPeriodIndex = Periods.IndexOf(FoundPeriodModel);
						if (foundPeriodIndex - 1 >= 0)
							fromPeriod = Periods[foundPeriodIndex - 1].Name;
					}
					break;

				case ReportViewFilterModel.FilterPeriodMacroEnum.ThisFiscalYear:
					break;
			}

			if (!ToPeriod)
				return fromPeriod;
			else
				return toPeriod;
		}

		#endregion Methods
	}
}
