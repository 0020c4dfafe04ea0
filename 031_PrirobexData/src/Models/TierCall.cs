/*
 * Records one tier call: a member id, an optional member-group id and a completion flag.
 */
namespace Prirobex.Data.Models;

public partial class TierCall
{
    public int TierCallId { get; set; }

    public int? MemberGroupId { get; set; }

    public int Memberid { get; set; }

    public bool IsComplete { get; set; }
}
