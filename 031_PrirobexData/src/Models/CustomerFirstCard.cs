/*
 * Settable properties only; three strings start null despite their non-null types, while
 * ServiceRequired and CustomerInfo may stay unset.
 */
namespace Prirobex.Data.Models;

public class CustomerFirstCard
{
    public int CustomerFirstCardId { get; set; }

    public string CustomerName { get; set; } = null!;

    public string MemberId { get; set; } = null!;

    public string LastServInfo { get; set; } = null!;

    public short? ServiceRequired { get; set; }

    public string? CustomerInfo { get; set; }
}
