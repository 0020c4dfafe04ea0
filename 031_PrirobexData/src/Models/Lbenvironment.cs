/*
 * Two gateway ids, each non-null and each with its own float distance; TestName starts null
 * despite its non-null type.
 */
namespace Prirobex.Data.Models;

public class Lbenvironment
{
    public int LbenviromentId { get; set; }

    public int LocationGatewayId { get; set; }

    public int LocationGateway2Id { get; set; }

    public float GatewayDistance { get; set; }

    public float GatewayDistance2 { get; set; }

    public int? LocationBeaconId { get; set; }

    public int? Dblevel { get; set; }

    public string TestName { get; set; } = null!;

    public bool ShouldUse { get; set; }

    /// <summary>
    /// Battery and EnvironmentVariable are float?, so null means no value rather than zero.
    /// </summary>
    public float? Battery { get; set; }

    public float? EnvironmentVariable { get; set; }
}
