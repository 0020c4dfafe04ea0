/*
 * Stores an optional image as raw bytes, with an optional name and an optional integer link to a
 * notify-event id.
 */
namespace Prirobex.Data.Models;

public partial class Neimage
{
    public int NeimageId { get; set; }

    public byte[]? EventImage { get; set; }

    public string? ImageName { get; set; }

    public int? NotifyEventId { get; set; }
}
