/*
 * Settable properties only; NotifyEventPks is one string, and ZoneId is an int.
 */
namespace Prirobex.Data.Models;

public class ManualActivate
{
    public int ManualActivateId { get; set; }

    public string NotifyEventPks { get; set; } = null!;

    public int ZoneId { get; set; }
}
