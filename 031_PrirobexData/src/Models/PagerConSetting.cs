/*
 * Holds pager connection parameters as short codes, tied to one connection id.
 */
namespace Prirobex.Data.Models;

public partial class PagerConSetting
{
    public int PagerConSettingId { get; set; }

    public short Polarity { get; set; }

    public short Baud { get; set; }

    public short AlphaNumeric { get; set; }

    public short Tone { get; set; }

    public short Language { get; set; }

    public short ControlBit { get; set; }

    /// <summary>
    /// A non-nullable int, so it reads 0 until set.
    /// </summary>
    public int NmconnectionId { get; set; }
}
