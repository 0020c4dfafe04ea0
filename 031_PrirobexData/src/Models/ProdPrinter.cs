/*
 * Holds one printer: required name and address, a local flag, a connection link, a status string
 * and an output type.
 */
namespace Prirobex.Data.Models;

public partial class ProdPrinter
{
    public int ProdPrinterId { get; set; }

    public string PrinterName { get; set; } = null!;

    public string Address { get; set; } = null!;

    public bool? IsLocal { get; set; }

    public int? NmconnectionId { get; set; }

    public string? PrinterStatus { get; set; }

    /// <summary>
    /// A nullable int code; nothing here limits its values.
    /// </summary>
    public int? OutputType { get; set; }
}
