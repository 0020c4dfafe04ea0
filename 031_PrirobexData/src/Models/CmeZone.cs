/*
 * Int thresholds and counts plus short state codes, held as settable properties; the non-nullable
 * ints default to zero.
 */
namespace Prirobex.Data.Models;

public class CmeZone
{
    public int CmeZoneId { get; set; }

    public int ZoneId { get; set; }

    public int LowAlarm { get; set; }

    public int HighHighAlarm { get; set; }

    public int MaxValue { get; set; }

    public int MinValue { get; set; }

    public int DeadBand { get; set; }

    public short AlarmState { get; set; }

    public int CurrentCount { get; set; }

    public int HighAlarm { get; set; }

    /// <summary>
    /// LastCount and LastDeadbandState are nullable, so null marks that no earlier value is held,
    /// which is distinct from zero.
    /// </summary>
    public int? LastCount { get; set; }

    public short? LastDeadbandState { get; set; }

    public short? AcknowledgedState { get; set; }
}
