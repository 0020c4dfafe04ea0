/*
 * Settable properties only; all three strings start null despite their non-null types.
 */
namespace Prirobex.Data.Models;

public class MemberDefinition
{
    public int MemberDefInitionId { get; set; }

    public string MemberId { get; set; } = null!;

    public string MemberName { get; set; } = null!;

    public string LastDefinition { get; set; } = null!;
}
