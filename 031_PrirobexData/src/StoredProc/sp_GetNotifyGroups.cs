/*
 * Pairs an integer ID with a string group name, with no logic.
 */
using System.Data.SqlClient;
using System.ComponentModel.DataAnnotations.Schema;


namespace Prirobex.Data.StoredProc
{
    public class sp_GetNotifyGroups
    {
        public int NotifyGroup_ID { get; set; }
        public string GroupName { get; set; }
    }
}
