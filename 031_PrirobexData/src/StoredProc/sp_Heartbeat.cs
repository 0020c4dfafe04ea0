/*
 * Carries one integer, ServiceDevice_ID, and nothing else.
 */
using System.Data.SqlClient;
using System.ComponentModel.DataAnnotations.Schema;


namespace Prirobex.Data.StoredProc
{
    public class sp_Heartbeat
    {
        public int ServiceDevice_ID { get; set; }
    }
}
