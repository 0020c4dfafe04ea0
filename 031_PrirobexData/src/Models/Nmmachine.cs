/*
 * Records one machine: optional name and identifier, plus optional zone and machine ids.
 */
namespace Prirobex.Data.Models;

public partial class Nmmachine
{
    public int NmmachineId { get; set; }

    public string? MachineName { get; set; }

    public string? MachineIdentifier { get; set; }

    public int? ZoneId { get; set; }

    public int? MachineId { get; set; }
}
