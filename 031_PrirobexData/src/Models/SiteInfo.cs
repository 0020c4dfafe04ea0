/*
 * Holds site-wide settings: debug switches, log and map paths, open and close times, member-clear
 * timing, print timing, the site name and registration data.
 */
using System;

namespace Prirobex.Data.Models;

public partial class SiteInfo
{
    public int SiteInfoId { get; set; }

    public bool DebugService { get; set; }

    public bool DebugServer { get; set; }

    public bool DebugClients { get; set; }

    public string? ServiceLogFilePath { get; set; }

    public DateTime? TimeMemberClear { get; set; }

    /// <summary>
    /// A nullable bool, so it can be true, false or not yet recorded.
    /// </summary>
    public bool? ClearedToday { get; set; }

    public string? MapFileDirectory { get; set; }

    public DateTime? TimeSiteClosed { get; set; }

    public DateTime? TimeSiteOpen { get; set; }

    public string? ImagePath { get; set; }

    public DateTime? LastClearTime { get; set; }

    public int? MembClearMinutes { get; set; }

    public short? PrintTiming { get; set; }

    public string? SiteName { get; set; }

    /// <summary>
    /// Raw bytes with no structure defined in this class. RegistrationResult beside it is a
    /// required short code.
    /// </summary>
    public byte[]? RegData { get; set; }

    public short RegistrationResult { get; set; }

    public short? RegWarningDays { get; set; }
}
