/*
 * Settable properties only; ExternalId starts null despite its non-null type.
 */
namespace Prirobex.Data.Models;

public class CmeStayArea
{
    public int CmeStayAreaId { get; set; }

    public string ExternalId { get; set; } = null!;

    public string? Name { get; set; }

    public int? CmeDeviceId { get; set; }
}
