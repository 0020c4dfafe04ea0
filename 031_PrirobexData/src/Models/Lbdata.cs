/*
 * Settable properties only; Xpos and Ypos always hold floats, while Xpos2, Ypos2, Status,
 * PointCount and LocationGatewayId may be absent.
 */
namespace Prirobex.Data.Models;

public class Lbdata
{
    public int LbdataId { get; set; }

    public int LocationBeaconId { get; set; }

    public float Battery { get; set; }

    public bool HasSignal { get; set; }

    public float Xpos { get; set; }

    public float Ypos { get; set; }

    public short? Status { get; set; }

    public float? Xpos2 { get; set; }

    public float? Ypos2 { get; set; }

    public short? PointCount { get; set; }

    public int? LocationGatewayId { get; set; }
}
