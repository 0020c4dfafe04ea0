/*
 * Describes one data field by its name, parent path and namespace path, all optional strings.
 */
namespace Prirobex.Data.Models;

public partial class PmfieldDatum
{
    public int PmfieldDataId { get; set; }

    public string? Field { get; set; }

    public string? ParentPath { get; set; }

    public string? NamespacePath { get; set; }
}
