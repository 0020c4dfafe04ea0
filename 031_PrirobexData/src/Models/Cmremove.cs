/*
 * Pairs an optional long message id with Definition text, which starts null.
 */
namespace Prirobex.Data.Models;

public class Cmremove
{
    public int CmremoveId { get; set; }

    public long? CurrentMessageId { get; set; }

    public string Definition { get; set; } = null!;
}
