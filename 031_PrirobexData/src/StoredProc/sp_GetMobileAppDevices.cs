/*
 * Holds an integer ID, a string name and a short type value, with no behavior.
 */
using System.Data.SqlClient;
using System.ComponentModel.DataAnnotations.Schema;


namespace Prirobex.Data.StoredProc
{
    public class sp_GetMobileAppDevices
    {
        public int ServiceDevice_ID { get; set; }
        public string DeviceName { get; set; }
        public short AppDeviceType { get; set; }
    }
}
