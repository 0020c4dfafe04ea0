/*
 * Holds one site: name, venue id, IP address, online status code, and last read, receive and
 * warning times.
 */
using System;

namespace Prirobex.Data.Models;

public partial class Pmsite
{
    public int PmsiteId { get; set; }

    public string SiteName { get; set; } = null!;

    public string? VenueId { get; set; }

    public string Ipaddress { get; set; } = null!;

    public short OnlineStatus { get; set; }

    public DateTime? LastRead { get; set; }

    /// <summary>
    /// Nullable, so null leaves no threshold set, which is distinct from a stored 0 minutes.
    /// </summary>
    public int? OfflineWarnMinutes { get; set; }

    public DateTime? LastWarnTime { get; set; }

    public DateTime? LastReceive { get; set; }
}
