/*
 * Pairs an integer ServiceDevice_ID with a string AppDeviceToken, with no behavior.
 */
using System.Data.SqlClient;
using System.ComponentModel.DataAnnotations.Schema;


namespace Prirobex.Data.StoredProc
{
    public class sp_UpdateDeviceToken
    {
        public int ServiceDevice_ID { get; set; }
        public string AppDeviceToken { get; set; }
    }
}
