/*
 * Holds one user group: name, type code, pager group number, an attendant flag, and icon name and
 * image bytes.
 */
namespace Prirobex.Data.Models;

public partial class UserGroup
{
    public int UserGroupId { get; set; }

    public string GroupName { get; set; } = null!;

    public short GroupType { get; set; }

    /// <summary>
    /// Held as a string, not a number, so leading zeros are kept as written.
    /// </summary>
    public string PagerGroupNumber { get; set; } = null!;

    public bool? IsAttendantGroup { get; set; }

    public string? IconName { get; set; }

    public byte[]? ImageBytes { get; set; }
}
