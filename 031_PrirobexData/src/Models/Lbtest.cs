/*
 * Settable properties only; TestName starts null, and ShouldUse is a three-state bool?, unlike the
 * plain bool in Lbenvironment.
 */
namespace Prirobex.Data.Models;

public class Lbtest
{
    public int LbtestId { get; set; }

    public int? LbtypeId { get; set; }

    public int? Dblevel { get; set; }

    public string TestName { get; set; } = null!;

    public int? LocationBeaconId { get; set; }

    public bool? ShouldUse { get; set; }

    public float? Battery { get; set; }

    public int? LocationGatewayId { get; set; }
}
