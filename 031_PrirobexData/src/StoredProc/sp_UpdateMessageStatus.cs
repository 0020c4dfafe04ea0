/*
 * Holds two integer IDs, an integer status change and a free-text reason, with no logic.
 */
using System.Data.SqlClient;
using System.ComponentModel.DataAnnotations.Schema;


namespace Prirobex.Data.StoredProc
{
    public class sp_UpdateMessageStatus
    {
        public int MobileAppmessage_Id { get; set; }
        public int ServiceDevice_ID { get; set; }
        /// <summary>
        /// An int here, while Status in the message classes is a short.
        /// </summary>
        public int StatusChange { get; set; }
        public string reason { get; set; }
    }
}
