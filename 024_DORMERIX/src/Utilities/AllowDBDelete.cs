/*
 * Result of a check before a database delete: the parameterless constructor allows the delete, the
 * string constructor refuses it with that error text, and neither lets the user choose.
 */
using System;
using System.Windows.Forms;

namespace DORMERIX.Utilities
{
    public class AllowDBDelete : ADBResult
    {
        public AllowDBDelete()
        {
            Allow = true;
            letuserchoose = false;
        }
        public AllowDBDelete(string serror)
        {
            Serror = serror;
            Allow = false;
            letuserchoose = false;
        }
        public string Serror { get; set; }
        public Boolean Allow { get; set; }
        public Boolean letuserchoose { get; set; }
    }
}
