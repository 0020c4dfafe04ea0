/*
 * Values keyed by a long; every other member is nullable, so each may be absent rather than zero.
 */
namespace Prirobex.Data.Models;

public class CmeStay
{
    public long CmeStayId { get; set; }

    public int? CmeStayAreaId { get; set; }

    public int? TotalSecondsOccupied { get; set; }

    public int? SecondsOccupied { get; set; }

    public int? NumberServed { get; set; }

    public DateTime? Curtime { get; set; }

    public DateTime? EndTime { get; set; }
}
