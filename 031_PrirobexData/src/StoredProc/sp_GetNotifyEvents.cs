/*
 * Holds an integer ID and a string name, with no logic.
 */
using System.Data.SqlClient;
using System.ComponentModel.DataAnnotations.Schema;


namespace Prirobex.Data.StoredProc
{
    public class sp_GetNotifyEvents
    {
        public int NotifyEvent_ID { get; set; }
        public string NotName { get; set; }
    }
}
