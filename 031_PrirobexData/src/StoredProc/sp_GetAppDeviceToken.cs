/*
 * Plain data holder pairing an integer ID with three strings and a short, with no logic of its
 * own.
 */
using System.Data.SqlClient;
using System.ComponentModel.DataAnnotations.Schema;


namespace Prirobex.Data.StoredProc
{
    public class sp_GetAppDeviceToken
    {
        public int ServiceDevice_ID { get; set; }
        public string DeviceName { get; set; }
        public string AppDeviceToken { get; set; }
        /// <summary>
        /// As a short, this holds only values from -32768 to 32767.
        /// </summary>
        public short AppDeviceType { get; set; }
        public string SoundFileName { get; set; }
    }
}
