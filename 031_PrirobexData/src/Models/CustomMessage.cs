/*
 * Settable properties only; the four non-null strings start null until assigned, MessageCompleted
 * defaults to false, and both ids may be absent.
 */
namespace Prirobex.Data.Models;

public class CustomMessage
{
    public int CustomMessageId { get; set; }

    public string MessageInfo { get; set; } = null!;

    public int? NmuserId { get; set; }

    public bool MessageCompleted { get; set; }

    public string LocationName { get; set; } = null!;

    public string DeviceAddress { get; set; } = null!;

    public string DeviceName { get; set; } = null!;

    public int? NmconnectionId { get; set; }
}
