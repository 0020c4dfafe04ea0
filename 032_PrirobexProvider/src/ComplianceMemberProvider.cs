using Prirobex.Core.Interface;

namespace Prirobex.Provider
{
    /// <summary>Registered by Startup for IComplianceMember; no route or caller in this repository uses a member of it.</summary>
    public class ComplianceMemberProvider : IComplianceMember
    {
    }
}
