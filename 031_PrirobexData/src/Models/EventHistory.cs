/*
 * Settable properties only; Date and Type are nullable strings, so any date is kept as text rather
 * than a DateTime.
 */
namespace Prirobex.Data.Models;

public class EventHistory
{
    public int Id { get; set; }

    public int? UsersAvaillUpdateId { get; set; }

    public string DeviceName { get; set; } = null!;

    public string? Message { get; set; }

    public string? Date { get; set; }

    public string? Type { get; set; }

    public int? ServiceDeviceId { get; set; }
}
