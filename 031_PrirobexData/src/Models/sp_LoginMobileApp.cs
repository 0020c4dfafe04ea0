namespace Prirobex.Data.Models;

public partial class sp_LoginMobileApp
{
}
