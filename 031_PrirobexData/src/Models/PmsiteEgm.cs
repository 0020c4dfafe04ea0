/*
 * Links one EGM electronic id and an optional interface id to an optional site id.
 */
namespace Prirobex.Data.Models;

public partial class PmsiteEgm
{
    public int PmsiteEgmId { get; set; }

    public int? PmsiteId { get; set; }

    public string EgmElectronicId { get; set; } = null!;

    public string? InterfaceId { get; set; }
}
