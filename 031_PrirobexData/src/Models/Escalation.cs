/*
 * Short type codes, durations and ids held as settable properties; EscName starts null despite its
 * non-null type.
 */
namespace Prirobex.Data.Models;

public class Escalation
{
    public int EscalationId { get; set; }

    public short EscalationLevel { get; set; }

    public short EscalationType { get; set; }

    /// <summary>
    /// DurationSeconds is a short, so it holds at most 32767 seconds, about 9.1 hours;
    /// DurationMinutes, as a short?, reaches 32767 minutes or is null.
    /// </summary>
    public short DurationSeconds { get; set; }

    public short? DurationMinutes { get; set; }

    public int? UserGroupId { get; set; }

    public int? NotifyEventId { get; set; }

    public short? WaitType { get; set; }

    public int EscalationGroupId { get; set; }

    public short UserTargetType { get; set; }

    public short StartTimeType { get; set; }

    public short EndTimeType { get; set; }

    /// <summary>
    /// ShouldReserve is a short code rather than a bool, unlike DefaultEscalation.
    /// </summary>
    public short ShouldReserve { get; set; }

    public bool DefaultEscalation { get; set; }

    public int ColourValue { get; set; }

    public short NotifyTargetType { get; set; }

    public bool? NoUserCallForward { get; set; }

    public string EscName { get; set; } = null!;
}
