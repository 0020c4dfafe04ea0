/*
 * Records one sensor reading: time received, current and battery levels as floats, the sensor id
 * and a state string.
 */
using System;

namespace Prirobex.Data.Models;

public partial class SensorData
{
    public int SensorDataId { get; set; }

    public DateTime TimeReceived { get; set; }

    /// <summary>
    /// A float keeps about seven significant digits, so 1234.5678 is stored near 1234.568.
    /// </summary>
    public float CurrentLevel { get; set; }

    public int AnaSensorId { get; set; }

    public float BatteryLevel { get; set; }

    public string? Kstate { get; set; }
}
