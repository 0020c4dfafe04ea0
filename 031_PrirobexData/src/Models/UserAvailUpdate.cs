/*
 * Records one availability change for a user: zones, events, devices, groups, login and break
 * status, device ids and the time it was added.
 */
using System;

namespace Prirobex.Data.Models;

public partial class UserAvailUpdate
{
    /// <summary>
    /// A 64-bit key, unlike the int keys in most classes here.
    /// </summary>
    public long UsersAvaillUpdateId { get; set; }

    public int? NmuserId { get; set; }

    public string? Zones { get; set; }

    public int? ServiceDeviceId { get; set; }

    public DateTime? DateTimeAdded { get; set; }

    public string? NotifyEvents { get; set; }

    public short LoginStatus { get; set; }

    public int? BreakId { get; set; }

    public short BreakStatus { get; set; }

    /// <summary>
    /// A non-nullable int, so it reads 0 when unset, while ServiceDeviceId is nullable.
    /// </summary>
    public int ServiceDevice2Id { get; set; }

    public string Devices { get; set; } = null!;

    public string? NotifyGroups { get; set; }

    /// <summary>
    /// Virtual, so a derived class may override it. Nothing in this class ties its value to
    /// NmuserId.
    /// </summary>
    public virtual Nmuser? NMUser { get; set; }

    public string? UserGroups { get; set; }
}
