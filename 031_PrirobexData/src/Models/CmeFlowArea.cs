/*
 * Settable properties only; ExternalId starts null despite its non-null type, while Name,
 * CmeDeviceId, ZoneId, LastDate and LastIndex may stay unset.
 */
namespace Prirobex.Data.Models;

public class CmeFlowArea
{
    public int CmeFlowAreaId { get; set; }

    public string ExternalId { get; set; } = null!;

    public string? Name { get; set; }

    public int? CmeDeviceId { get; set; }

    public int? ZoneId { get; set; }

    public DateTime? LastDate { get; set; }

    public int? LastIndex { get; set; }
}
