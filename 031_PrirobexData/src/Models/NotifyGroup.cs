/*
 * Holds one notify group: a required name, an optional colour, an icon name and image bytes.
 */
namespace Prirobex.Data.Models;

public partial class NotifyGroup
{
    public int NotifyGroupId { get; set; }

    public string GroupName { get; set; } = null!;

    public int? ColourValue { get; set; }

    public string? IconName { get; set; }

    public byte[]? ImageBytes { get; set; }
}
