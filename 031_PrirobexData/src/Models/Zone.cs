/*
 * Holds one zone: a name and short name, venue, identifier and number, connection link, image,
 * type code and two float dimensions.
 */
namespace Prirobex.Data.Models;

public partial class Zone
{
    public int ZoneId { get; set; }

    public string ZoneName { get; set; } = null!;

    public int VenueId { get; set; }

    public string? ZoneIdentifier { get; set; }

    public int? ZoneNumber { get; set; }

    public int? NmconnectionId { get; set; }

    public byte[]? ImageBytes { get; set; }

    public string? ImageName { get; set; }

    public string ShortName { get; set; } = null!;

    public short ZoneType { get; set; }

    /// <summary>
    /// Nullable floats, so a missing size stays null rather than 0.
    /// </summary>
    public float? BreadthYmt { get; set; }

    public float? WidthXmt { get; set; }
}
