namespace Prirobex.Core.Privileges
{
    /// <summary>Imported by IUnitOfWork with "using static"; no member of it is used.</summary>
    public class GridPrivilageDTO
    {
    }
}
