/*
 * Settable properties only; every member except the int key is nullable.
 */
namespace Prirobex.Data.Models;

public class Lbconnection
{
    public int LmconnectIonId { get; set; }

    public int? ListeningPort { get; set; }

    public string? Ipaddress { get; set; }

    public int? ReceiveBuffLen { get; set; }

    public int? TimeoutMs { get; set; }

    public string? ConnectionName { get; set; }
}
