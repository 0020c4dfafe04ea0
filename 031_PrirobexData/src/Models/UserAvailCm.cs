/*
 * Link record tying a current-message id and a notify-event id to one user-available id.
 */
namespace Prirobex.Data.Models;

public partial class UserAvailCm
{
    public int UserAvailCmId { get; set; }

    public int CurrentMessageId { get; set; }

    public int UserAvailableId { get; set; }

    public int NotifyEventId { get; set; }
}
