/*
 * A plain value holder; BreakTimeSeconds may be null, while WarningTimeTotSec always holds an int.
 */
namespace Prirobex.Data.Models;

public class Break
{
    public int BreakId { get; set; }

    public string BreakName { get; set; } = null!;

    public int? BreakTimeSeconds { get; set; }

    public int WarningTimeTotSec { get; set; }
}
