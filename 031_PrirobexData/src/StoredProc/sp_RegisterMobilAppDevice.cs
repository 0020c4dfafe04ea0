/*
 * Holds a device ID, an integer type and a string token, with no logic.
 */
using System.Data.SqlClient;
using System.ComponentModel.DataAnnotations.Schema;


namespace Prirobex.Data.StoredProc
{
    public class sp_RegisterMobilAppDevice
    {
        public int ServiceDevice_ID { get; set; }
        /// <summary>
        /// An int here but a short in sp_GetAppDeviceToken and sp_GetMobileAppDevices, so copying
        /// across needs a narrowing cast.
        /// </summary>
        public int AppDeviceType { get; set; }
        public string AppDeviceToken { get; set; }
    }
}
