/*
 * Values keyed by a long; ChangeType is a short code, and Currentdate may be null.
 */
namespace Prirobex.Data.Models;

public class CmeZoneData
{
    public long CmeZoneDataId { get; set; }

    public int ZoneId { get; set; }

    public DateTime? Currentdate { get; set; }

    public int CurrentCount { get; set; }

    public short ChangeType { get; set; }

    public int Innum { get; set; }

    public int Outnum { get; set; }
}
