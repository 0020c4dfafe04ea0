/*
 * Holds one product: a required identifier, an optional name and an optional category id.
 */
namespace Prirobex.Data.Models;

public partial class Product
{
    public int ProductId { get; set; }

    public string ProductIdentifier { get; set; } = null!;

    public string? ProductName { get; set; }

    public int? ProdCategoryId { get; set; }
}
