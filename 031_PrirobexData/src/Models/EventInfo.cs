/*
 * Settable properties only; both strings start null despite their non-null types.
 */
namespace Prirobex.Data.Models;

public class EventInfo
{
    public int EventInfoId { get; set; }

    public short EventType { get; set; }

    public string MessageInText { get; set; } = null!;

    public string EventName { get; set; } = null!;
}
