/*
 * Three settable ints with no logic, each defaulting to zero until assigned.
 */
namespace Prirobex.Data.Models;

public class CmeCurrentFlow
{
    public int CmeCurrentFlowId { get; set; }

    public int CmeFlowAreaId { get; set; }

    public int CurrentCount { get; set; }
}
