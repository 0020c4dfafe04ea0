/*
 * Checks the date helpers: day-first text formats and their parsing, file-name stamps that sort by
 * date, the empty and earliest SQL dates, and StartEndDates, which moves a report period and names
 * it for sorting.
 */
using System;
using DORMERIX.Dates;
using GPI;
using Microsoft.VisualBasic;
using Xunit;

namespace CSTests.DORMERIX
{
    public class DatesTests
    {
        static readonly DateTime When = new DateTime(2014, 5, 2, 22, 45, 35);

        [Fact]
        public void Standard_formats_put_the_day_first_and_files_sort_by_date()
        {
            Assert.Equal("02/05/2014 22:45:35", Dates.Standard.GetAusLongDate(When));
            Assert.Equal("02/05/2014", Dates.Standard.GetAusShortDate(When));
            Assert.Equal("2014_05_02_22_45_35", Dates.Standard.GetFiledateTimeFull(When));
            Assert.Equal("{0:dd/MM/yyyy HH:mm:ss}", Dates.Standard.DevExpressLongDate);
            // DevExpressShortDate is a composite format string meant for string.Format, not a
            // plain pattern.
            Assert.Equal("02/05/2014", string.Format(System.Globalization.CultureInfo.InvariantCulture, Dates.Standard.DevExpressShortDate, When));
        }

        [Fact]
        public void ConvertAusLongDate_reads_its_own_text_and_leaves_EMPTYDATE_on_bad_text()
        {
            DateTime dt = Dates.Standard.EMPTYDATE;
            Assert.True(Dates.Standard.ConvertAusLongDate(Dates.Standard.GetAusLongDate(When), ref dt));
            Assert.Equal(When, dt);

            dt = Dates.Standard.EMPTYDATE;
            // ISO text is not the day-first format, so the conversion fails and dt stays at
            // EMPTYDATE.
            Assert.False(Dates.Standard.ConvertAusLongDate("2014-05-02 22:45:35", ref dt));
            Assert.Equal(new DateTime(1900, 1, 1), dt);
        }

        [Fact]
        public void EMPTYDATE_is_a_date_SQL_Server_stores()
        {
            Assert.Equal(new DateTime(1900, 1, 1), Dates.Standard.EMPTYDATE);
            Assert.Equal(Dates.Standard.EMPTYDATE, Dates.EMPTYDATE);
            // FIRSTSQLDATE, 1753-01-01, is the earliest value SQL Server's datetime type holds, so
            // EMPTYDATE must not fall before it.
            Assert.True(Dates.Standard.EMPTYDATE >= Dates.Standard.FIRSTSQLDATE);
            Assert.Equal(new DateTime(1753, 1, 1), Dates.Standard.FIRSTSQLDATE);
        }

        [Fact]
        public void StartEndDates_moves_the_period_and_names_it_for_sorting()
        {
            var se = new StartEndDates { ReportStart = new DateTime(2024, 1, 31, 9, 30, 0) };
            // One month from 31 January 2024 lands on 29 February, the last day of that leap-year
            // month, and the time of day is kept.
            se.AddIntervaltoStart(DateInterval.Month, 1);
            Assert.Equal(new DateTime(2024, 2, 29, 9, 30, 0), se.ReportEnd);
            Assert.Equal("2024_01_31_09_30_to_2024_02_29_09_30", se.GetEasySortFileName);

            // Advancing by a day moves both ends: 31 Jan becomes 1 Feb and 29 Feb becomes 1 Mar,
            // so the period is not recomputed from the new start.
            se.AdvanceDatesByPeriod(DateInterval.Day);
            Assert.Equal(new DateTime(2024, 2, 1, 9, 30, 0), se.ReportStart);
            Assert.Equal(new DateTime(2024, 3, 1, 9, 30, 0), se.ReportEnd);
            GPI.ReportDates.IStartEndDT dt = se;
            Assert.Equal(se.ReportEnd, dt.ReportEnd);
        }
    }
}
