/*
 * Settable properties only; Handshake, Parity and StopBits are held as raw short codes, with no
 * enum mapping here.
 */
namespace Prirobex.Data.Models;

public class Cpsetting
{
    public int CpsettingsId { get; set; }

    public string Cpname { get; set; } = null!;

    public int BaudRate { get; set; }

    public int DataBits { get; set; }

    public short Handshake { get; set; }

    public short Parity { get; set; }

    public short StopBits { get; set; }
}
