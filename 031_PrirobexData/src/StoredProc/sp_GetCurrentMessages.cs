/*
 * Plain data holder for one message record: IDs, a colour value, type and status codes, text, a
 * send time and two names.
 */
using System;
using System.Data.SqlClient;
using System.ComponentModel.DataAnnotations.Schema;


namespace Prirobex.Data.StoredProc
{
    public class sp_GetCurrentMessages
    {
        public int MobileAppmessage_Id { get; set; }
        public int ColourValue { get; set; }
        public short ActionEventType { get; set; }
        public short Status { get; set; }
        public string Message { get; set; }
        /// <summary>
        /// DateTime is a value type, so an unset TimeSent holds DateTime.MinValue, never null.
        /// </summary>
        public DateTime TimeSent { get; set; }
        public string Machine { get; set; }
        public string ZoneName { get; set; }
        /// <summary>
        /// Only this property accepts null; the other value-typed properties default to zero.
        /// </summary>
        public Nullable<long> FRImageID { get; set; }
    }
}
