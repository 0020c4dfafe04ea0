/*
 * Holds values as settable properties with no logic; Message is typed non-null yet starts null,
 * and the other nullable members may stay unset.
 */
namespace Prirobex.Data.Models;

public class ActivityLog
{
    public long ActiviityLogId { get; set; }

    public string Message { get; set; } = null!;

    public int? NmconnectionId { get; set; }

    public short MessageType { get; set; }

    public DateTime? DateTime { get; set; }

    public string? OutputTarget { get; set; }

    public short? OmType { get; set; }
}
