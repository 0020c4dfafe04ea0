/*
 * Holds one service device: network and comm-port settings, type codes, a timeout, name and
 * address, and optional user and connection links. It also carries a required app token and an app
 * type.
 */
namespace Prirobex.Data.Models;

public partial class ServiceDevice
{
    public int ServiceDeviceId { get; set; }

    public string? Ipaddress { get; set; }

    public int RemotePort { get; set; }

    public int LocalPort { get; set; }

    public string CommPort { get; set; } = null!;

    public short DeviceType { get; set; }

    public short ProtocolType { get; set; }

    public int TimeOutMs { get; set; }

    public string DeviceName { get; set; } = null!;

    public string DeviceAddress { get; set; } = null!;

    public int? DeviceNumber { get; set; }

    public int? NmuserId { get; set; }

    public int? NmconnectionId { get; set; }

    /// <summary>
    /// A required string initialised to null!. Its type says non-null, but it holds null until
    /// assigned.
    /// </summary>
    public string AppDeviceToken { get; set; } = null!;

    public short AppDeviceType { get; set; }
}
