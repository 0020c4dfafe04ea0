/*
 * Settable properties only; ImageData is a byte array that starts null.
 */
namespace Prirobex.Data.Models;

public class LbzoneImage
{
    public int LbzoneImageId { get; set; }

    public int? ZoneId { get; set; }

    public byte[] ImageData { get; set; } = null!;

    public int Opacity { get; set; }
}
