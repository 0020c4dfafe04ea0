/*
 * A property bag with no behaviour; ZonePks, NotifyPks, UserGroupPks and MemberGroupPks keep their
 * values as free strings whose format nothing here checks.
 */
namespace Prirobex.Data.Models;

public class Alert
{
    public int AlertId { get; set; }

    public short AlertType { get; set; }

    public int? MaxValue { get; set; }

    public string? ZonePks { get; set; }

    public string? NotifyPks { get; set; }

    public string UserGroupPks { get; set; } = null!;

    public int NotifyEventId { get; set; }

    /// <summary>
    /// As a short?, PromptCount tops out at 32767, and null means no count is set rather than zero.
    /// </summary>
    public short? PromptCount { get; set; }

    public int? PromptDelaySeconds { get; set; }

    public short? DaysAfter { get; set; }

    public short? DaysBefore { get; set; }

    public string MemberGroupPks { get; set; } = null!;
}
