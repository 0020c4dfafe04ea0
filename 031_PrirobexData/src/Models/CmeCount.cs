/*
 * Values keyed by a long; Innum, Outnum and EndTime may be null, while Curtime defaults to
 * DateTime.MinValue.
 */
namespace Prirobex.Data.Models;

public class CmeCount
{
    public long CmeCountId { get; set; }

    public int CmeFlowAreaId { get; set; }

    public int? Innum { get; set; }

    public int? Outnum { get; set; }

    public DateTime Curtime { get; set; }

    public DateTime? EndTime { get; set; }
}
