/*
 * Link record pairing one user id with one report-info id. Both are required ints.
 */
namespace Prirobex.Data.Models;

public partial class ReportInfoUser
{
    public int ReportInfoUserId { get; set; }

    public int NmuserId { get; set; }

    public int ReportInfoId { get; set; }
}
