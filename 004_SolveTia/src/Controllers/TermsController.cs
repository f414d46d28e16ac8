/*
 * Works out payment-term dates for a transaction (a discount deadline and a net due date) plus,
 * when a discount percentage is set, the discount amount. Calculate branches on the terms type:
 * Standard adds fixed day counts, while DateDriven anchors to days of the month, using
 * GetLastDayOfMonth to clamp them. Any other type leaves both dates at their defaults.
 */
using System;
using SolveTia.Models;

namespace SolveTia.Controllers
{
    public class TermsController
    {
        #region Calculate

        public static TermsResultModel Calculate(TermsModel model, DateTime m_TransDate, decimal m_TransAmount)
        {
            TermsResultModel resultModel = new TermsResultModel();

            int NetDueDays = model.NetDueDays;
            int DiscountPaidByDay = model.DiscountPaidByDay;
            int NetDueDayOfMonth = model.NetDueDayOfMonth;
            int NextMonthDay = model.NextMonthDay;
            int DiscountPaidByDate = model.PaidWithinDiscount;
            decimal DiscountPercent = model.Discount;

            switch (model.Type)
            {
                // Plain day offsets, e.g. a transaction on 1 March with 10 and 30 gives 11 March
                // and 31 March.
                case TermsModel.TypeEnum.Standard:
                    resultModel.DiscountDate = m_TransDate.AddDays(model.DiscountPaidByDay);
                    resultModel.DueDate = m_TransDate.AddDays(model.NetDueDays);
                    break;

                case TermsModel.TypeEnum.DateDriven:

                    // Requested days beyond the transaction month's length are clamped to its last
                    // day, so day 31 in a 28-day February becomes the 28th rather than an invalid
                    // DateTime.
                    int LastDayOfMonth = GetLastDayOfMonth(m_TransDate);

                    // Due Date
                    if (model.NetDueDayOfMonth > LastDayOfMonth)
                        NetDueDayOfMonth = LastDayOfMonth;
                    if (NetDueDayOfMonth > 0)
                        resultModel.DueDate = new DateTime(m_TransDate.Year, m_TransDate.Month, NetDueDayOfMonth);
                    else
                        resultModel.DueDate = m_TransDate;
                    // A day already passed rolls to next month, then rolls once more if fewer than
                    // NextMonthDay days remain: transaction 20 January, day 10, NextMonthDay 25
                    // gives 10 February, 21 days away, so 10 March.
                    if (resultModel.DueDate < m_TransDate)
                        resultModel.DueDate = resultModel.DueDate.AddMonths(1);
                    TimeSpan days = resultModel.DueDate.Subtract(m_TransDate);
                    if (days.Days < NextMonthDay)
                        resultModel.DueDate = resultModel.DueDate.AddMonths(1);

                    // Discount Date
                    if (DiscountPaidByDate == 0)
                        resultModel.DiscountDate = m_TransDate;
                    else
                    {
                        // Same clamp and roll-forward as the due date, applied to the discount
                        // day.
                        if (DiscountPaidByDate > LastDayOfMonth)
                            DiscountPaidByDate = LastDayOfMonth;
                        if (DiscountPaidByDate > 0)
                            resultModel.DiscountDate = new DateTime(m_TransDate.Year, m_TransDate.Month, DiscountPaidByDate);
                        else
                            resultModel.DiscountDate = m_TransDate;
                        if (resultModel.DiscountDate < m_TransDate)
                            resultModel.DiscountDate = resultModel.DiscountDate.AddMonths(1);
                        days = resultModel.DueDate.Subtract(m_TransDate);
                        if (days.Days < NextMonthDay)
                            resultModel.DiscountDate = resultModel.DiscountDate.AddMonths(1);
                    }

                    // Steps the discount deadline back a month so it never follows the due date.
                    if (resultModel.DiscountDate > resultModel.DueDate)
                        resultModel.DiscountDate = resultModel.DiscountDate.AddMonths(-1);

                    break;
            }

            // Math.Round defaults to banker's rounding: 250.00 at 2% gives 5.00, while 12.50 at 1%
            // (0.125) gives 0.12.
            if (DiscountPercent > 0)
                resultModel.DiscountAmount = Math.Round(m_TransAmount * (DiscountPercent / 100), 2);


            return resultModel;
        }

        /// <summary>
        /// Steps from the 1st to the next month's 1st and back one day, so February 2024 gives 29.
        /// </summary>
        static int GetLastDayOfMonth(DateTime DateIn)
        {
            DateTime TempDate, LastDate;

            TempDate = new DateTime(DateIn.Year, DateIn.Month, 1);
            TempDate = TempDate.AddMonths(1);
            LastDate = TempDate.AddDays(-1.0);

            return (LastDate.Day);
        }


        #endregion

    }
}
