/*
 * Holds one splitter definition: a name, start and end strings, a type code, single-character
 * flags and ASCII values.
 */
namespace Prirobex.Data.Models;

public partial class Splitter
{
    public int SplitterId { get; set; }

    public string SplitterName { get; set; } = null!;

    public string? StartChars { get; set; }

    public string? EndChars { get; set; }

    public short? SplitterType { get; set; }

    /// <summary>
    /// SingleStartChar, StartChars and StartCharAscValue are independent properties, and nothing
    /// here keeps them consistent. The end-side trio works the same way.
    /// </summary>
    public bool? SingleStartChar { get; set; }

    public short? StartCharAscValue { get; set; }

    public bool? SingleEndChar { get; set; }

    public short? EndCharAscValue { get; set; }
}
