/*
 * Settable properties only; DefName starts null, and SavetoMember defaults to false.
 */
namespace Prirobex.Data.Models;

public class Definition
{
    public int DefinitionId { get; set; }

    public string DefName { get; set; } = null!;

    public bool SavetoMember { get; set; }
}
