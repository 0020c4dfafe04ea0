/*
 * Holds one set of messaging-gateway settings: credentials, centre number, port, a connection id
 * and a running sending counter.
 */
namespace Prirobex.Data.Models;

public partial class NeoGateSetting
{
    public int NeogateSettingId { get; set; }

    public string UserId { get; set; } = null!;

    public string Password { get; set; } = null!;

    public string SmscentreNo { get; set; } = null!;

    public int SmsportNo { get; set; }

    public int NmconnectionId { get; set; }

    /// <summary>
    /// A 64-bit long, unlike the int ids here, so the counter can pass 2,147,483,647 without
    /// overflowing.
    /// </summary>
    public long CurrentSendingId { get; set; }
}
