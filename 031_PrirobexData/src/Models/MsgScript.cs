/*
 * Holds one script line: an integer key and optional text, with no logic of its own.
 */
namespace Prirobex.Data.Models;

public partial class MsgScript
{
    public int MsgScriptId { get; set; }

    public string? CodeLine { get; set; }
}
