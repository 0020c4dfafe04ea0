/*
 * Holds one sensor category: a required name, an optional zone-sequence id and a re-alarm interval
 * in minutes.
 */
namespace Prirobex.Data.Models;

public partial class SensorCategory
{
    public int SensorCategoryId { get; set; }

    public string CategoryName { get; set; } = null!;

    public int? ZoneSequenceId { get; set; }

    public int ReAlarmOnAckMinutes { get; set; }
}
