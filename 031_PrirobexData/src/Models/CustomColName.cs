/*
 * Settable properties only; CustomNum is an optional short, and ColumnName starts null.
 */
namespace Prirobex.Data.Models;

public class CustomColName
{
    public int CustomColNameId { get; set; }

    public short? CustomNum { get; set; }

    public string ColumnName { get; set; } = null!;
}
