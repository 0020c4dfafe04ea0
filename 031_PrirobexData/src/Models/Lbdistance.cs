/*
 * Pairs a float SignalStrength with a float Distance, keyed by LbtestId.
 */
namespace Prirobex.Data.Models;

public class Lbdistance
{
    public int LbdistanceId { get; set; }

    public float SignalStrength { get; set; }

    public float Distance { get; set; }

    public int LbtestId { get; set; }
}
