/*
 * Holds one scheduled event: its notify event and zone, first and next cycle times, a cycle code
 * and count, flags, and an optional message.
 */
using System;

namespace Prirobex.Data.Models;

public partial class ScheduledEvent
{
    public int ScheduledEventId { get; set; }

    public int NotifyEventId { get; set; }

    public DateTime? FirstEvent { get; set; }

    public short? Cycle { get; set; }

    public short? CycleCount { get; set; }

    public DateTime? NextCycle { get; set; }

    public bool? OneOffEvent { get; set; }

    public int? ScheduleCycleId { get; set; }

    /// <summary>
    /// ZoneId and NotifyEventId are non-nullable, so they read 0 until set, unlike the nullable
    /// ScheduleCycleId.
    /// </summary>
    public int ZoneId { get; set; }

    public bool IsCompleted { get; set; }

    public string? CustomMessage { get; set; }
}
