/*
 * Settable properties only; MessageText and DisplayText start null, and Colour is a raw int that
 * defaults to zero.
 */
namespace Prirobex.Data.Models;

public class MessageInfo
{
    public int MessageInfoId { get; set; }

    public int? ProtocolId { get; set; }

    public string MessageText { get; set; } = null!;

    public short? MessageIdentifier { get; set; }

    public int Colour { get; set; }

    public string DisplayText { get; set; } = null!;

    public short? ActionRequired { get; set; }
}
