/*
 * Holds the settings for one device connection: address and ports, comm port, timeouts, heartbeat
 * and reconnect intervals, optional credentials, and optional integer links to other records. The
 * class has no behaviour, and every member is a public auto-property. The non-nullable strings
 * start as null!, so callers must assign them before any code depends on their non-null type.
 */
namespace Prirobex.Data.Models;

public partial class Nmconnection
{
    public int NmconnectionId { get; set; }

    public string DeviceName { get; set; } = null!;

    public string Ipaddress { get; set; } = null!;

    public int RemotePort { get; set; }

    public int LocalPort { get; set; }

    /// <summary>
    /// ConnectionType, Target and DectProtocolType are shorts that hold coded values. Nothing here
    /// checks their range.
    /// </summary>
    public short ConnectionType { get; set; }

    public string? WebAddess { get; set; }

    /// <summary>
    /// A plain int with no bounds set here, so zero or negative values are accepted.
    /// </summary>
    public int TimeOutMs { get; set; }

    public short Target { get; set; }

    public string CommPort { get; set; } = null!;

    public int? CpsettingsId { get; set; }

    public int? ListeningPort { get; set; }

    /// <summary>
    /// A nullable bool with three states: true, false, and null for unset.
    /// </summary>
    public bool? ConnectEachTime { get; set; }

    public bool? IsPassThroughSource { get; set; }

    /// <summary>
    /// No minimum is enforced, so a zero buffer length passes through this class unchanged.
    /// </summary>
    public int ReceiveBuffLen { get; set; }

    public int? SplitterId { get; set; }

    public bool WaitforReadOnconnect { get; set; }

    public short DectProtocolType { get; set; }

    /// <summary>
    /// Nullable, so an unknown status (null) stays distinct from a stored 0.
    /// </summary>
    public short? ConnectionStatus { get; set; }

    public int RegularConnectSeconds { get; set; }

    public string? Password { get; set; }

    public string? Username { get; set; }

    public int HeartBeatSeconds { get; set; }

    public int ReConnectSeconds { get; set; }

    public string? HeartBeatChars { get; set; }

    public int? MinActivityMsgLength { get; set; }
}
