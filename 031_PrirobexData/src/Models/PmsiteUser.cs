/*
 * Holds one site user: name, email, mobile number, a send flag, a site link and an admin flag.
 */
namespace Prirobex.Data.Models;

public partial class PmsiteUser
{
    public int PmsiteUserId { get; set; }

    public string UserName { get; set; } = null!;

    public string? EmailAddress { get; set; }

    public string? MobileNumber { get; set; }

    /// <summary>
    /// A short rather than a bool, so it can hold more than two states.
    /// </summary>
    public short? SendSmsemail { get; set; }

    public int? SiteInfoId { get; set; }

    public bool? IsAdmin { get; set; }
}
