/*
 * Holds four integers and two strings with no logic of its own.
 */
using System.Data.SqlClient;
using System.ComponentModel.DataAnnotations.Schema;


namespace Prirobex.Data.StoredProc
{
    public class sp_GetSequenceNames
    {
        public int Zone_ID { get; set; }
        public string ZoneName { get; set; }
        public string SequenceName { get; set; }
        /// <summary>
        /// Nothing here checks that StartNumber is not above EndNumber.
        /// </summary>
        public int StartNumber { get; set; }
        public int EndNumber { get; set; }
        public int ZoneSequence_ID { get; set; }
    }
}
