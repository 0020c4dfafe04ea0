/*
 * Holds one report definition: type, grouping, period and schedule fields, plus many filter lists
 * and display options. Every filter is kept as a string rather than a collection, so callers parse
 * and format these lists themselves. The class has no logic.
 */
using System;

namespace Prirobex.Data.Models;

public partial class ReportInfo
{
    public int ReportInfoId { get; set; }

    public short ReportType { get; set; }

    public short? Grouping { get; set; }

    /// <summary>
    /// Escints and every other ...Ints property is a string, so any list of ids must be encoded as
    /// text and parsed back.
    /// </summary>
    public string? Escints { get; set; }

    public string? EscGroupInts { get; set; }

    public short? ReportPeriod { get; set; }

    public int? TimeGrouping { get; set; }

    public string? ReportName { get; set; }

    /// <summary>
    /// TimeofDay is a full DateTime. Nothing here strips the date part.
    /// </summary>
    public DateTime? TimeofDay { get; set; }

    public short? DayofMonth { get; set; }

    /// <summary>
    /// This short property shares its name with System.DayOfWeek. Inside the class the bare name
    /// means the property, so the enum must be written as System.DayOfWeek.
    /// </summary>
    public short? DayOfWeek { get; set; }

    public DateTime? LastReportDate { get; set; }

    public short? MonthOfYear { get; set; }

    public string? NotGroupInts { get; set; }

    public string? ZoneInts { get; set; }

    public string? NotifyInts { get; set; }

    public string? AppEventInts { get; set; }

    public string? DayOfWeekEnumVals { get; set; }

    public string? GroupInts { get; set; }

    public string? ProdInts { get; set; }

    public bool? ShowDetails { get; set; }

    public string? TierInts { get; set; }

    public short? ShowParts { get; set; }

    /// <summary>
    /// An optional int with no role in this class.
    /// </summary>
    public int? ReservedInt { get; set; }
}
