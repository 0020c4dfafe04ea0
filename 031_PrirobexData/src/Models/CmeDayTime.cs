/*
 * A plain value holder; Day is a short and both times are non-null DateTimes that default to
 * DateTime.MinValue.
 */
namespace Prirobex.Data.Models;

public class CmeDayTime
{
    public int CmeDayTimeId { get; set; }

    public short Day { get; set; }

    public DateTime StartTime { get; set; }

    public DateTime EndTime { get; set; }

    public bool IsPublicHoliday { get; set; }

    public bool ZoneCountReset { get; set; }
}
