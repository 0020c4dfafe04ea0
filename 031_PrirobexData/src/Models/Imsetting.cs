/*
 * Settable properties only; the six strings start null despite their non-null types, and AllowTls
 * is a three-state bool?.
 */
namespace Prirobex.Data.Models;

public class Imsetting
{
    public int ImsettingsId { get; set; }

    public string HostName { get; set; } = null!;

    public string UserName { get; set; } = null!;

    public string Password { get; set; } = null!;

    public bool? AllowTls { get; set; }

    public int NmconnectionId { get; set; }

    /// <summary>
    /// ResourcesToIgnore is a single string; any list format inside it is not parsed here.
    /// </summary>
    public string ResourcesToIgnore { get; set; } = null!;

    public string AlternateUserName { get; set; } = null!;

    public string AlternatePassword { get; set; } = null!;
}
