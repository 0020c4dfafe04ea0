/*
 * A key plus an optional Hdate, with no logic.
 */
namespace Prirobex.Data.Models;

public class CmeHoliday
{
    public int CmeHolidayId { get; set; }

    public DateTime? Hdate { get; set; }
}
