/*
 * Holds one message protocol: name, delimiter code, start and end strings, type code and a
 * fixed-length flag.
 */
namespace Prirobex.Data.Models;

public partial class Protocol
{
    public int ProtocolId { get; set; }

    public string ProtocolName { get; set; } = null!;

    /// <summary>
    /// Stored as a short code, while the start and end markers are strings.
    /// </summary>
    public short? Delimiter { get; set; }

    public string? StartCharacter { get; set; }

    public string? EndCharacter { get; set; }

    public short? ProtocolType { get; set; }

    public bool? IsFixedLen { get; set; }
}
