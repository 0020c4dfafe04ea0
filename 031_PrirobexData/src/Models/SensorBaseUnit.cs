/*
 * Holds one sensor base unit: a required identifier and IP address, an optional name, a connection
 * link and a heartbeat interval.
 */
namespace Prirobex.Data.Models;

public partial class SensorBaseUnit
{
    public int SensorBaseUnitId { get; set; }

    public string UnitIdentifier { get; set; } = null!;

    public string? UnitName { get; set; }

    public int? NmconnectionId { get; set; }

    public string Ipaddress { get; set; } = null!;

    public int? HeartBeatSeconds { get; set; }
}
