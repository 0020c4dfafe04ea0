/*
 * Values keyed by a long, with nullable ids and timestamps and two bools; MemberName and Memberid
 * start null despite their non-null string types.
 */
namespace Prirobex.Data.Models;

public class CurrentMessage
{
    public long CurrentMessageId { get; set; }

    public int? MachineId { get; set; }

    public int? MemberGroupId { get; set; }

    public string? ProductName { get; set; }

    public short? ServiceOnoff { get; set; }

    public int? NotifyEventId { get; set; }

    public int? UserAvailableId { get; set; }

    public DateTime? TimeReceived { get; set; }

    /// <summary>
    /// The five timestamps are nullable, so null means no time is recorded; nothing here keeps
    /// IsNotified or IsFinalised in step with TimeNotified1 or TimeFinalised.
    /// </summary>
    public DateTime? TimeNotified1 { get; set; }

    public DateTime? TimeEscalated1 { get; set; }

    public DateTime? TimeEscalated2 { get; set; }

    public DateTime? TimeFinalised { get; set; }

    public bool IsFinalised { get; set; }

    public bool IsNotified { get; set; }

    public string MemberName { get; set; } = null!;

    public string Memberid { get; set; } = null!;

    public int? ZoneSequenceId { get; set; }

    public int? EscalationId { get; set; }

    public int? NmmachineId { get; set; }

    public string? LastDefinition { get; set; }

    public int? ScheduledEventId { get; set; }

    public string? MachineIdstring { get; set; }

    /// <summary>
    /// CustomMappingId1 to CustomMappingId3 are independent nullable ints, and nothing here links
    /// them to CustomMapping instances.
    /// </summary>
    public int? CustomMappingId1 { get; set; }

    public int? CustomMappingId2 { get; set; }

    public int? CustomMappingId3 { get; set; }

    public int? AlertId { get; set; }

    public int? UserTargetId { get; set; }

    public int? ZoneId { get; set; }

    public string? Dpr { get; set; }

    public int? ProductId { get; set; }

    public string? DirectTarget { get; set; }
}
