/*
 * Records one client's last update: date, version string, computer name and app type.
 */
using System;

namespace Prirobex.Data.Models;

public partial class SupdateClient
{
    public int SupdateClientId { get; set; }

    public DateTime? LastUpdateDate { get; set; }

    public string? LastUpdateVersion { get; set; }

    public string? ComputerName { get; set; }

    public short? AppType { get; set; }
}
