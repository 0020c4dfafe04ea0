using System;
using System.Globalization;
using System.Runtime.CompilerServices;

namespace GPI
{
    /// <summary>
    /// Date constants and formats. A class rather than a namespace, so VB files can import
    /// GPI.Dates or GPI.Dates.Standard and use the members unqualified.
    /// </summary>
    public static class Dates
    {
        /// <summary>The same value as Standard.EMPTYDATE.</summary>
        [DateTimeConstant(599266080000000000L)]
        public static readonly DateTime EMPTYDATE = Standard.EMPTYDATE;

        public static class Standard
        {
            /// <summary>
            /// "No date": 1 Jan 1900, the zero of a SQL Server datetime. A constant, so VB code can
            /// use it as an Optional parameter's default.
            /// </summary>
            [DateTimeConstant(599266080000000000L)]
            public static readonly DateTime EMPTYDATE = new DateTime(1900, 1, 1);

            /// <summary>The first date a SQL Server datetime column holds.</summary>
            [DateTimeConstant(552877920000000000L)]
            public static readonly DateTime FIRSTSQLDATE = new DateTime(1753, 1, 1);

            /// <summary>Day first, 24-hour clock, e.g. 22/05/2014 22:45:35.</summary>
            public const string AusLongDate = "dd/MM/yyyy HH:mm:ss";
            /// <summary>Day first, e.g. 22/05/2014.</summary>
            public const string AusShortDate = "dd/MM/yyyy";
            /// <summary>The same formats as display format strings for DevExpress controls and reports.</summary>
            public const string DevExpressShortDate = "{0:" + AusShortDate + "}";
            public const string DevExpressLongDate = "{0:" + AusLongDate + "}";
            /// <summary>File-name safe, sorting in date order, e.g. 2014_05_22_22_45_35.</summary>
            private const string FiledateTimeFull = "yyyy_MM_dd_HH_mm_ss";

            // The invariant culture keeps "/" and ":" literal whatever the machine's culture.
            public static string GetAusLongDate(DateTime dt)
            {
                return dt.ToString(AusLongDate, CultureInfo.InvariantCulture);
            }

            public static string GetAusShortDate(DateTime dt)
            {
                return dt.ToString(AusShortDate, CultureInfo.InvariantCulture);
            }

            /// <summary>The time of day alone, e.g. 22:45:35.</summary>
            public static string GetShortTime(DateTime dt)
            {
                return dt.ToString("HH:mm:ss", CultureInfo.InvariantCulture);
            }

            public static string GetFiledateTimeFull(DateTime dt)
            {
                return dt.ToString(FiledateTimeFull, CultureInfo.InvariantCulture);
            }

            /// <summary>
            /// Reads text written by GetAusLongDate into dt. Text in any other form returns False and
            /// leaves dt as it was.
            /// </summary>
            public static bool ConvertAusLongDate(string str, ref DateTime dt)
            {
                DateTime parsed;
                if (!DateTime.TryParseExact(str, AusLongDate, CultureInfo.InvariantCulture, DateTimeStyles.None, out parsed))
                    return false;
                dt = parsed;
                return true;
            }
        }
    }
}
