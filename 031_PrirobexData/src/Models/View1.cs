/*
 * Pairs a user id with an optional grouping code. The class has no key of its own.
 */
namespace Prirobex.Data.Models;

public partial class View1
{
    public int NmuserId { get; set; }

    public short? Grouping { get; set; }
}
