/*
 * Settable properties only; BeaconTag and BeaconName start null, AveragingCount is a short, and
 * BatteryLevel may be absent.
 */
namespace Prirobex.Data.Models;

public class LocationBeacon
{
    public int LocationBeaconId { get; set; }

    public string BeaconTag { get; set; } = null!;

    public int? LbtypeId { get; set; }

    public string BeaconName { get; set; } = null!;

    public short AveragingCount { get; set; }

    public int SignalTimeOutMs { get; set; }

    public int Dblevel { get; set; }

    public float? BatteryLevel { get; set; }
}
