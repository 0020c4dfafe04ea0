/*
 * Settable properties only; MemberNumber, MemberName and EntireString start null despite their
 * non-null types.
 */
namespace Prirobex.Data.Models;

public class Igtmessage
{
    public int IgtmessageId { get; set; }

    public short? FunctionCode { get; set; }

    public short? Dispatch { get; set; }

    public short? TierRanking { get; set; }

    public string MemberNumber { get; set; } = null!;

    public string MemberName { get; set; } = null!;

    public short? MachineAction { get; set; }

    /// <summary>
    /// Amount is a decimal?, which stores base-10 values exactly, so a value such as 0.1 carries no
    /// binary rounding error.
    /// </summary>
    public decimal? Amount { get; set; }

    public string EntireString { get; set; } = null!;

    public bool? ActionsUpdated { get; set; }

    public int? ZoneId { get; set; }

    public int? MemberGroupId { get; set; }
}
