/*
 * Settable properties only; four strings start null despite their non-null types, and SettingType
 * is a non-null short that defaults to zero.
 */
namespace Prirobex.Data.Models;

public class EmailSetting
{
    public int EmailSettingId { get; set; }

    public string Smtpserver { get; set; } = null!;

    public string SmtpuserName { get; set; } = null!;

    public string Password { get; set; } = null!;

    public short? SmptType { get; set; }

    public string AddressFrom { get; set; } = null!;

    /// <summary>
    /// Smptport is an int?, so an unset port is null rather than zero.
    /// </summary>
    public int? Smptport { get; set; }

    public int? NmconnectionId { get; set; }

    public short SettingType { get; set; }
}
