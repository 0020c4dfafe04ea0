/*
 * Short settings plus strings, held as settable properties; GeneralPartName and DbcolumnName start
 * null despite their non-null types.
 */
namespace Prirobex.Data.Models;

public class MapItem
{
    public int MapItemId { get; set; }

    public short Delimiter { get; set; }

    public short DelimitedFixed { get; set; }

    public short Expectedlength { get; set; }

    public string GeneralPartName { get; set; } = null!;

    public int MapParentId { get; set; }

    public short MessageLen { get; set; }

    /// <summary>
    /// MessageStart and MessageLen are shorts capped at 32767, so larger offsets or lengths cannot
    /// be stored.
    /// </summary>
    public short MessageStart { get; set; }

    public short TrimStartChar { get; set; }

    public short TrimEndChar { get; set; }

    public short NmpartName { get; set; }

    public short Orientation { get; set; }

    public short CanEdit { get; set; }

    public short? ItemIndex { get; set; }

    public int? NmconnectionId { get; set; }

    public string DbcolumnName { get; set; } = null!;

    /// <summary>
    /// FillEndChars, FillStartChars and SeperationString are nullable, so null means unset, which
    /// is distinct from an empty string.
    /// </summary>
    public string? FillEndChars { get; set; }

    public string? FillStartChars { get; set; }

    public string? SeperationString { get; set; }

    public bool MultiMessage { get; set; }
}
