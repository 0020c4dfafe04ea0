/*
 * Settable properties only; MsgCritical and MsgScript start null despite their non-null types, and
 * ZonePks is free text.
 */
namespace Prirobex.Data.Models;

public class Cmenotification
{
    public int CmenotificationId { get; set; }

    public int? ZoneId { get; set; }

    public int FrequencyMinutes { get; set; }

    public DateTime? StartTime { get; set; }

    public DateTime? EndTime { get; set; }

    /// <summary>
    /// As a bool?, UseCmshiftTimes has three states: true, false or unset.
    /// </summary>
    public bool? UseCmshiftTimes { get; set; }

    public int? NotifyEventId { get; set; }

    public string MsgCritical { get; set; } = null!;

    public string MsgScript { get; set; } = null!;

    public string? ZonePks { get; set; }
}
