/*
 * Holds the pass-through rules for a connection: event and zone filters, a delay and on/off flags.
 */
namespace Prirobex.Data.Models;

public partial class PassThroughFilter
{
    public int PassThroughFilterId { get; set; }

    /// <summary>
    /// Kept as single strings, not collections, so any list they carry must be parsed by the
    /// reading code.
    /// </summary>
    public string? NotifyEvents { get; set; }

    public string? Zones { get; set; }

    public bool HasFilter { get; set; }

    public int DelayMs { get; set; }

    public int? NmconnectionId { get; set; }

    public bool ShouldPassThrough { get; set; }

    /// <summary>
    /// A nullable bool: null means unset, which is distinct from false.
    /// </summary>
    public bool? IsSelbeNorFilter { get; set; }
}
