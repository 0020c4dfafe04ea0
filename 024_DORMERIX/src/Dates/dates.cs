/*
 * Holds a report's start and end times and moves them by Visual Basic DateInterval periods. It
 * also formats the pair as a sortable file name or as display text. GetSerialdates copies the pair
 * into a plain SeriailDates, and the SeriailDates constructor copies it back.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using Microsoft.VisualBasic;
using GPI.ReportDates;

namespace DORMERIX.Dates
{
    /// <summary>
    /// A plain pair of dates with no behaviour; StartEndDates copies values into and out of it.
    /// </summary>
    public class SeriailDates
    {
        public virtual DateTime ReportStart
        {
            get;
            set;
        }
        public virtual DateTime ReportEnd
        {
            get;
            set;
        }
    }
    public class StartEndDates : IStartEndDT
    {
        class Startend
        {
            public DateTime _startDate;
        }
        //Note: this is  not a linq to sql object.We cant make it one because it has to be inherited from, but inheriting from a linq to sql objects is a PITA.
        public virtual DateTime ReportStart
        {
            get;
            set;
        }
        public virtual DateTime ReportEnd
        {
            get;
            set;
        }
        public SeriailDates GetSerialdates()
        {
            SeriailDates sdates = new SeriailDates();
            sdates.ReportStart = ReportStart;
            sdates.ReportEnd = ReportEnd;
            return sdates;
        }
        public StartEndDates()
        {}
        public StartEndDates(SeriailDates sd)
        {
            ReportStart = sd.ReportStart;
            ReportEnd = sd.ReportEnd;
        }
        /// <summary>
        /// Only ReportEnd changes: it becomes ReportStart plus intervalcount units. For example,
        /// with DateInterval.Month and 3, a start of 15 January gives an end of 15 April. A
        /// negative count puts the end before the start.
        /// </summary>
        public void AddIntervaltoStart(DateInterval di, int intervalcount)
        {
            ReportEnd = DateAndTime.DateAdd(di, intervalcount, ReportStart);
        }
        /// <summary>
        /// Both ends move by one unit, so the window keeps its length in that unit. Month steps
        /// clamp to the end of a shorter month, so 31 January becomes 28 or 29 February.
        /// </summary>
        public void AdvanceDatesByPeriod(DateInterval interval)
        {
            ReportStart = DateAndTime.DateAdd(interval, 1, ReportStart);
            ReportEnd = DateAndTime.DateAdd(interval, 1, ReportEnd);
        }
        /// <summary>
        /// This undoes AdvanceDatesByPeriod except where clamping occurred: 31 January advanced one
        /// month and then moved back gives 28 January, not 31 January.
        /// </summary>
        public void RetardDates(DateInterval interval)
        {
            ReportStart = DateAndTime.DateAdd(interval, -1, ReportStart);
            ReportEnd = DateAndTime.DateAdd(interval, -1, ReportEnd);
        }
        /// <summary>
        /// Start and end are joined by "_to_". Each part is zero-padded with the largest unit
        /// first, so sorting names as text sorts them by start time. Seconds are dropped, so ranges
        /// that differ only in seconds get the same name.
        /// </summary>
        public string GetEasySortFileName
        {
            get{
                string rstr = EasilySortedFormat(this.ReportStart) + "_to_";
                rstr += EasilySortedFormat(this.ReportEnd);
                return rstr;
            }
        }
        public static string EasilySortedFormat(DateTime sdate)
        {
            return Strings.Format(sdate, "yyyy_MM_dd_HH_mm");
        }
        /// <summary>
        /// "F" is the current culture's full date and long time pattern, so the text depends on the
        /// culture. ToString returns this, and subclasses may override it.
        /// </summary>
        public virtual string GetDateString()
        {
            return "From " + ReportStart.ToString("F") + " to " + ReportEnd.ToString("F");
        }
        public override string ToString()
        {
            return GetDateString();
        }

    }
}
