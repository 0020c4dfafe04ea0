/*
 * Settable properties only; the three strings start null despite their non-null types, and ZoneId
 * may be absent.
 */
namespace Prirobex.Data.Models;

public class CmeDevice
{
    public int CmeDeviceId { get; set; }

    public string Ipadress { get; set; } = null!;

    public string DeviceName { get; set; } = null!;

    public string ExternalId { get; set; } = null!;

    public int? ZoneId { get; set; }
}
