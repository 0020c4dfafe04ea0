/*
 * Settable properties with no logic; EventInfo and the four Pks strings are typed non-null but
 * start as null, so a fresh instance needs them set before use.
 */
namespace Prirobex.Data.Models;

public class ApplicationEvent
{
    public int ApplicationEventId { get; set; }

    public short? EventType { get; set; }

    public int? NmuserId { get; set; }

    public int? AuthNmuserId { get; set; }

    public string EventInfo { get; set; } = null!;

    public DateTime? DateTime { get; set; }

    public string Zonespks { get; set; } = null!;

    public string NotifyPks { get; set; } = null!;

    public string UserGroupPks { get; set; } = null!;

    public string ServiceDevicePks { get; set; } = null!;
}
