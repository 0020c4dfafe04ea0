/*
 * Settable properties only; ItemLen and ItemStartPos may be absent, while ItemIndex always holds
 * an int.
 */
namespace Prirobex.Data.Models;

public class MessagePart
{
    public int MessagePartId { get; set; }

    public int? ProtocolId { get; set; }

    public int ItemIndex { get; set; }

    public short ItemType { get; set; }

    public short? ItemLen { get; set; }

    public int? ItemStartPos { get; set; }

    public string MessagePartName { get; set; } = null!;
}
