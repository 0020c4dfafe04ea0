/*
 * Holds one print item: an optional name, plus index and value stored as nullable shorts.
 */
namespace Prirobex.Data.Models;

public partial class PrintItem
{
    public int PrintItemId { get; set; }

    public string? ItemName { get; set; }

    public short? ItemIndex { get; set; }

    public short? ItemVal { get; set; }
}
