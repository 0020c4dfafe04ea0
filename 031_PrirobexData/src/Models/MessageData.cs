/*
 * Values keyed by a long; MemberName, ProductName, Definition and MachineIdstring start null
 * despite their non-null types.
 */
namespace Prirobex.Data.Models;

public class MessageData
{
    public long MessageDataId { get; set; }

    /// <summary>
    /// TimeReceived, TimeNotified, TimeFinalised and TimePageFirstSent are nullable, so null means
    /// no time is recorded.
    /// </summary>
    public DateTime? TimeReceived { get; set; }

    public DateTime? TimeNotified { get; set; }

    public DateTime? TimeFinalised { get; set; }

    /// <summary>
    /// Escalations is free text, and its layout is not parsed here.
    /// </summary>
    public string? Escalations { get; set; }

    public int? ZoneSequenceId { get; set; }

    public string MemberName { get; set; } = null!;

    public int? NotifyEventId { get; set; }

    public int? MemberGroupId { get; set; }

    public string ProductName { get; set; } = null!;

    public int? MachineId { get; set; }

    public string? MemberId { get; set; }

    public int? NmuserId { get; set; }

    public int? NmmachineId { get; set; }

    /// <summary>
    /// WasReserveType and ManualRemove are bool?, so each has three states rather than defaulting
    /// to false.
    /// </summary>
    public bool? WasReserveType { get; set; }

    public bool? ManualRemove { get; set; }

    public DateTime? TimePageFirstSent { get; set; }

    public string Definition { get; set; } = null!;

    public int? ScheduledEventId { get; set; }

    public string MachineIdstring { get; set; } = null!;

    public int? AlertId { get; set; }

    public int? UserTargetId { get; set; }

    public int? ZoneId { get; set; }

    public string? Testcol4 { get; set; }
}
