/*
 * Every member except the key is nullable, so any field may be absent on a given instance.
 */
namespace Prirobex.Data.Models;

public class CurMessageUpdate
{
    public int CurMessageUpdateId { get; set; }

    /// <summary>
    /// CurrentMessageId is a long?, matching the long key type of CurrentMessage.
    /// </summary>
    public long? CurrentMessageId { get; set; }

    public short? CmupdateType { get; set; }

    public int? NotifyEventId { get; set; }

    public int? ZoneSequenceId { get; set; }

    public int? NmmachineId { get; set; }

    public int? UserAvailableId { get; set; }

    public int? MemberGroupId { get; set; }

    public int? MachineId { get; set; }

    public string? MemberName { get; set; }

    /// <summary>
    /// Memberid is an int? here but a non-null string in CurrentMessage, so copying between them
    /// needs a conversion.
    /// </summary>
    public int? Memberid { get; set; }

    public int? ZoneId { get; set; }

    public string? MachineIdstring { get; set; }
}
