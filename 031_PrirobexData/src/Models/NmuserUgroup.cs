/*
 * Link record pairing an optional user-group id with an optional user id.
 */
namespace Prirobex.Data.Models;

public partial class NmuserUgroup
{
    public int NmuserUgroupId { get; set; }

    public int? UserGroupId { get; set; }

    public int? NmuserId { get; set; }
}
