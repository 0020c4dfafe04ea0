/*
 * Holds one product category: a required name and optional printer, connection and
 * escalation-group ids, plus a print-timing code.
 */
namespace Prirobex.Data.Models;

public partial class ProdCategory
{
    public int ProdCategoryId { get; set; }

    public string CategoryName { get; set; } = null!;

    public int? ProdPrinterId { get; set; }

    public int? NmconnectionId { get; set; }

    public int? EscalationGroupId { get; set; }

    public short? PrintTiming { get; set; }
}
