/*
 * Settable properties only; MessageItemName is a short code rather than text, and Prefix starts
 * null.
 */
namespace Prirobex.Data.Models;

public class MessageItem
{
    public int MessageItemId { get; set; }

    public short PartIndex { get; set; }

    public short MessageItemName { get; set; }

    public string Prefix { get; set; } = null!;

    public int? NotifyEventId { get; set; }
}
