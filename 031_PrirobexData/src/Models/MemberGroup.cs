/*
 * Settable properties only; GroupName and GroupIdentifier start null, while GroupNum, IsPriority,
 * PriorityLevel and FirstCardCheck may stay unset.
 */
namespace Prirobex.Data.Models;

public class MemberGroup
{
    public int MemberGroupId { get; set; }

    public string GroupName { get; set; } = null!;

    public string GroupIdentifier { get; set; } = null!;

    public int? GroupNum { get; set; }

    public bool? IsPriority { get; set; }

    public short? PriorityLevel { get; set; }

    public bool? FirstCardCheck { get; set; }
}
