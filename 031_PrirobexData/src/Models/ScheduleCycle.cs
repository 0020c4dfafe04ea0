/*
 * Holds one schedule cycle: an event time, month and event counts, maximum and monthly flags, the
 * last event time and an index.
 */
using System;

namespace Prirobex.Data.Models;

public partial class ScheduleCycle
{
    public int ScheduleCycleId { get; set; }

    public DateTime? EventTime { get; set; }

    /// <summary>
    /// IsMaximum and IsMonthly are nullable bools, so each can be true, false or unset.
    /// </summary>
    public bool? IsMaximum { get; set; }

    public int? NumberOfMonths { get; set; }

    public int? NumberOfEvents { get; set; }

    public bool? IsMonthly { get; set; }

    public DateTime? LastEvent { get; set; }

    public int? EventIndex { get; set; }
}
