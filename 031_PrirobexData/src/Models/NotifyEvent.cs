/*
 * Describes one notify event: identifier and reverse identifier, name, colour, group links, flags
 * and an event type code.
 */
namespace Prirobex.Data.Models;

public partial class NotifyEvent
{
    public int NotifyEventId { get; set; }

    public string? Identifier { get; set; }

    public string? NotName { get; set; }

    /// <summary>
    /// A short rather than a bool, so it can hold codes beyond 0 and 1. The same applies to
    /// AllowDelete.
    /// </summary>
    public short DispathComplete { get; set; }

    public string? ReverseIdentifier { get; set; }

    public int? ColourValue { get; set; }

    public bool? CheckFirstCall { get; set; }

    public short? EscalationGroupId { get; set; }

    public int? UserGroupId { get; set; }

    public int? NotifyGroupId { get; set; }

    public short AllowDelete { get; set; }

    public bool? CallDefOnClose { get; set; }

    public short EventType { get; set; }

    /// <summary>
    /// Holds an optional integer id; null means no value is set.
    /// </summary>
    public int? ReverseNotifyEventId { get; set; }
}
