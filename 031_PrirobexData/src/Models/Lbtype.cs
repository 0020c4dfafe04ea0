/*
 * A key plus BeaconType text, which starts null.
 */
namespace Prirobex.Data.Models;

public class Lbtype
{
    public int LbtypeId { get; set; }

    public string BeaconType { get; set; } = null!;
}
