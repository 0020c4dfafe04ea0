/*
 * Settable properties only; Ipaddress and GateWayName start null despite their non-null types,
 * Xpos, Ypos and Height are floats, and ZoneId and ZoneSequenceId may be absent.
 */
namespace Prirobex.Data.Models;

public class LocationGateWay
{
    public int LocationGatewayId { get; set; }

    public string Ipaddress { get; set; } = null!;

    public string GateWayName { get; set; } = null!;

    public short LocationType { get; set; }

    public int? ZoneSequenceId { get; set; }

    public float Xpos { get; set; }

    public float Ypos { get; set; }

    public float Height { get; set; }

    public short? GatewayType { get; set; }

    public int? ZoneId { get; set; }
}
