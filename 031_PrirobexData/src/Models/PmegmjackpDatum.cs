/*
 * Stores one reading under a Guid key. Five nullable slots (long, text, double, bool, date) hold
 * the value, next to optional site and field ids, an array index and two timestamps.
 */
using System;

namespace Prirobex.Data.Models;

public partial class PmegmjackpDatum
{
    public Guid UniquId { get; set; }

    public long? LongValue { get; set; }

    public string? TextValue { get; set; }

    public double? FloatValue { get; set; }

    public bool? BoolValue { get; set; }

    public DateTime? DateValue { get; set; }

    public int? SiteEgmId { get; set; }

    public int? FieldDataId { get; set; }

    public int? ArrayIndex { get; set; }

    public DateTime? ReadTime { get; set; }

    public DateTime? UpdatedTime { get; set; }
}
