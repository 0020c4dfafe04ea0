/*
 * Declares an empty class with no members, so instances hold no values.
 */
using System.Data.SqlClient;
using System.ComponentModel.DataAnnotations.Schema;


namespace Prirobex.Data.StoredProc
{
    public class sp_RegisterMobileApp
    {
    }
}
