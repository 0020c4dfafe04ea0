/*
 * Settable properties only; BeaconPrefix starts null despite its non-null type.
 */
namespace Prirobex.Data.Models;

public class LbsiteInfo
{
    public int LbsiteInfoId { get; set; }

    public string BeaconPrefix { get; set; } = null!;

    /// <summary>
    /// BeaconHeightCm is a string, not a number, so it must be parsed before any height arithmetic.
    /// </summary>
    public string BeaconHeightCm { get; set; } = null!;

    public float? StandardTableHeightMtrs { get; set; }

    public float? StandardGatewayHeightMtrs { get; set; }

    public int? LocationBeaconId { get; set; }

    public int? LocationGatewayId { get; set; }

    public short? Rssicalculation { get; set; }
}
