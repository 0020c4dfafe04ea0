/*
 * Every member except the key is nullable; colours are raw ints, and font size, style and tail
 * rotation are shorts.
 */
namespace Prirobex.Data.Models;

public class LbmarkerSetting
{
    public int LbmarkerSettingId { get; set; }

    public int? Width { get; set; }

    public int? Height { get; set; }

    public int? FillColorValue { get; set; }

    public int? TailBaseWidth { get; set; }

    public int? TailLength { get; set; }

    public int? TextColorValue { get; set; }

    public string? FontName { get; set; }

    public short? FontSize { get; set; }

    public short? FontStyle { get; set; }

    public short? TailRotation { get; set; }
}
