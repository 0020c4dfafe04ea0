/*
 * Plain data holder with three integer properties and no behavior; each is zero until set.
 */
using System.Data.SqlClient;
using System.ComponentModel.DataAnnotations.Schema;


namespace Prirobex.Data.StoredProc
{
    public class sp_CreateCall
    {
        public int Machine_ID { get; set; }
        public int ZoneSequence_ID { get; set; }
        public int NotifyEvent_ID { get; set; }
    }
}
