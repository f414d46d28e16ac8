/*
 * Maps a journal period onto the period in another fiscal year that holds the same position,
 * matched by Counter.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using SolveTia.DataAccessLayer;
using SolveTia.Models;
using SolveTia.Helpers;

namespace SolveTia.Controllers
{
    public class JournalController
    {

        /// <summary>
        /// Takes each period whose PeriodID matches and returns the first period in YearFiscalID
        /// with the same Counter. For example, a period with Counter 3 maps to the target year's
        /// period with Counter 3. If no pair matches, including on an empty list, it throws.
        /// </summary>
        public static JournalPeriodModel GetEquivalentPeriodForYear(DatabaseConnection Conn, List<JournalPeriodModel> AllPeriods, string YearFiscalID, string PeriodID)
        {
            JournalPeriodModel CandidatePeriod = null;

            foreach (JournalPeriodModel Period in AllPeriods.ToArray())
            {
                if (Period.PeriodID.Equals(PeriodID))
                {
                    CandidatePeriod = Period;
                    
                    foreach (JournalPeriodModel Period2 in AllPeriods.ToArray())
                    {
                        if (Period2.FiscalID.Equals(YearFiscalID))                         
                        {
                            if(CandidatePeriod.Counter == Period2.Counter)
                            return Period2;
                        }
                    }
                }
            }
            throw new Exception("Could not find specified period in GetEquivalentPeriodForYear");
        }



    }
}
