/*
 * Sensor values held as settable properties with no logic; every level, alarm and battery member
 * is a float and every state member a short, and all of them default to zero until assigned.
 */
namespace Prirobex.Data.Models;

public class AnaSensor
{
    public int AnaSensorId { get; set; }

    /// <summary>
    /// LowAlarm and HighAlarm are single-precision floats, so they keep about seven significant
    /// digits and exact equality tests on them can fail.
    /// </summary>
    public float LowAlarm { get; set; }

    public float HighAlarm { get; set; }

    public float CurrentLevel { get; set; }

    public string SensorName { get; set; } = null!;

    public short SensorState { get; set; }

    /// <summary>
    /// Serror, like SensorName, is typed non-null but starts as null until assigned.
    /// </summary>
    public string Serror { get; set; } = null!;

    public float MaxValue { get; set; }

    public float MinValue { get; set; }

    public int? NmconnectionId { get; set; }

    public short? Sindex { get; set; }

    public int SensorCategoryId { get; set; }

    public float BatteryLevel { get; set; }

    public float BatteryLowAlarm { get; set; }

    public int ConIndex { get; set; }

    public float DeadZone { get; set; }

    public short? ErrorShort { get; set; }

    public int? ReAlarmMinutes { get; set; }

    public int SensorBaseUnitId { get; set; }

    public short AcknowledgedState { get; set; }

    public short BatteryAckState { get; set; }

    public short AlarmState { get; set; }

    public int? AlertDelaySecs { get; set; }

    public string? SensorPrefix { get; set; }
}
