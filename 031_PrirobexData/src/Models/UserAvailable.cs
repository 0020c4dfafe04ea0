/*
 * Holds one user's availability state: zones, events, devices and groups as strings, device links,
 * call times and counts, break state, IM status and an online flag.
 */
using System;

namespace Prirobex.Data.Models;

public partial class UserAvailable
{
    /// <summary>
    /// A long key, so ids can pass the int limit of 2,147,483,647.
    /// </summary>
    public long UserAvailableId { get; set; }

    public int? NmuserId { get; set; }

    /// <summary>
    /// Zones is a required string initialised to null!, while NotifyEvents, Devices and
    /// NotifyGroups are nullable.
    /// </summary>
    public string Zones { get; set; } = null!;

    public string? NotifyEvents { get; set; }

    public DateTime? DateTimeAdded { get; set; }

    public int? ServiceDeviceId { get; set; }

    public DateTime? LastCallTime { get; set; }

    public DateTime? CallFinishedTime { get; set; }

    /// <summary>
    /// A non-nullable DateTime, so it reads DateTime.MinValue until set, unlike the nullable
    /// BreakStartTime.
    /// </summary>
    public DateTime BreakEndedTime { get; set; }

    public short BreakStatus { get; set; }

    public int? BreakId { get; set; }

    public DateTime? BreakStartTime { get; set; }

    public int? CallsCompleted { get; set; }

    /// <summary>
    /// A plain bool that defaults to false, separate from the short BreakStatus code.
    /// </summary>
    public bool BreakIsPending { get; set; }

    public int ServiceDevice2Id { get; set; }

    /// <summary>
    /// Required and initialised to null!, so it must be assigned before any code treats it as
    /// non-null.
    /// </summary>
    public string Imstatus { get; set; } = null!;

    public bool? IsOnline { get; set; }

    public string? Devices { get; set; }

    public string? NotifyGroups { get; set; }

    public int? CallsReceived { get; set; }
}
