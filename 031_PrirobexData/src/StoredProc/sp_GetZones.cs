/*
 * Holds an integer Zone_ID and a string ZoneName, with no logic.
 */
using System.Data.SqlClient;
using System.ComponentModel.DataAnnotations.Schema;


namespace Prirobex.Data.StoredProc
{
    public class sp_GetZones
    {
        public int Zone_ID { get; set; }
        public string ZoneName { get; set; }
    }
}
