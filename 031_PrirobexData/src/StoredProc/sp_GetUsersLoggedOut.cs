/*
 * Holds an integer ID and two strings with no logic.
 */
using System.Data.SqlClient;
using System.ComponentModel.DataAnnotations.Schema;


namespace Prirobex.Data.StoredProc
{
    public class sp_GetUsersLoggedOut
    {
        public int User_ID { get; set; }
        public string NMUserName { get; set; }
        /// <summary>
        /// One string; this class neither splits nor parses it.
        /// </summary>
        public string UserGroups { get; set; }
    }
}
