/*
 * Settable properties only; GroupName starts null, and both time types default to zero.
 */
namespace Prirobex.Data.Models;

public class EscalationGroup
{
    public int EscalationGroupId { get; set; }

    public string GroupName { get; set; } = null!;

    public short StartTimeType { get; set; }

    public short EndTimeType { get; set; }
}
