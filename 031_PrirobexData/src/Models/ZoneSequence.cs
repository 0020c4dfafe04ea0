/*
 * Holds one zone sequence: a start and end number, a zone link, a name and an identifier.
 */
namespace Prirobex.Data.Models;

public partial class ZoneSequence
{
    public int ZoneSequenceId { get; set; }

    public int? StartNumber { get; set; }

    public int? EndNumber { get; set; }

    public int? ZoneId { get; set; }

    public string? SequenceName { get; set; }

    public string? Zsidentifier { get; set; }
}
