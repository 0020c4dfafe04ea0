/*
 * Holds one user's profile: login name, access level, names, contact details, fingerprint number,
 * password text and role flags.
 */
namespace Prirobex.Data.Models;

public partial class Nmuser
{
    public int NmuserId { get; set; }

    public string? NmuserName { get; set; }

    public short? AccessLevel { get; set; }

    public string? LastName { get; set; }

    public string? FirstName { get; set; }

    public string? OtherNames { get; set; }

    public string? Email { get; set; }

    public string? MobilePhone { get; set; }

    public int? FingerPrint { get; set; }

    public string? Password { get; set; }

    public bool IsAttendant { get; set; }

    public bool? HandlesNotifications { get; set; }

    /// <summary>
    /// ImuserName is the only non-nullable string in this class. It starts as null! and holds null
    /// until assigned.
    /// </summary>
    public string ImuserName { get; set; } = null!;
}
