/*
 * Settable properties only; CustomColNameId is a nullable int, and both strings start null.
 */
namespace Prirobex.Data.Models;

public class CustomMapping
{
    public int CustomMappingId { get; set; }

    public int? CustomColNameId { get; set; }

    public string CustomIdentifier { get; set; } = null!;

    public string DisplayValue { get; set; } = null!;
}
