/*
 * Settable properties only; MemberId and FirstName start null despite their non-null types.
 */
namespace Prirobex.Data.Models;

public class Customer
{
    public int CustomerId { get; set; }

    public string MemberId { get; set; } = null!;

    public string FirstName { get; set; } = null!;

    public string? LastName { get; set; }

    public string? FullName { get; set; }

    /// <summary>
    /// Dob is free text rather than a DateTime, so nothing here checks its format.
    /// </summary>
    public string? Dob { get; set; }

    public int? MemberGroupId { get; set; }

    public bool? BirthDayNotified { get; set; }

    public DateTime? NotifyReverseDate { get; set; }
}
