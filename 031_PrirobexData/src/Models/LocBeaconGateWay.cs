/*
 * Settable properties only; every member except the key is nullable.
 */
namespace Prirobex.Data.Models;

public class LocBeaconGateWay
{
    public int LocBeaconGatewayId { get; set; }

    public int? LocationBeaconId { get; set; }

    public int? LocationGatewayId { get; set; }

    public short? SignalStrenth { get; set; }

    public bool? IsCurrent { get; set; }

    public float? Distance { get; set; }
}
