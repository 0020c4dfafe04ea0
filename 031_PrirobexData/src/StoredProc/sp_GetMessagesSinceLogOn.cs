/*
 * Carries the same nine properties, with matching names and types, as sp_GetCurrentMessages, yet
 * the two classes share no base type, so neither can stand in for the other without copying.
 */
using System;
using System.Data.SqlClient;
using System.ComponentModel.DataAnnotations.Schema;


namespace Prirobex.Data.StoredProc
{
    public class sp_GetMessagesSinceLogOn
    {
        public int MobileAppmessage_Id { get; set; }
        public int ColourValue { get; set; }
        public short ActionEventType { get; set; }
        public short Status { get; set; }
        public string Message { get; set; }
        public DateTime TimeSent { get; set; }
        public string Machine { get; set; }
        public string ZoneName { get; set; }
        public Nullable<long> FRImageID { get; set; }
    }
}
