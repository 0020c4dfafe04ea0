/*
 * Wraps an int so it can stand in as an ALTEVIA display and primary-key object; both the display
 * text and the primary key are that int. GetIntHolders turns a list of ints into holders of a
 * chosen subclass.
 */
using GPI;
using System.Collections.Generic;
using System.Linq;

namespace DORMERIX.Utilities
{
    public class IntHolder : ALTEVIA.IDisplayFieldObject,ALTEVIA.IPK
    {
        /// <summary>
        /// Creates one holder per int, in list order, and sets each value through Intval after
        /// construction.
        /// </summary>
        public static List<t> GetIntHolders<t>(List<int> lst) where t : IntHolder, new()
        {
            List<t> rlst = new List<t>();
            foreach (int ls in lst)
            {
                rlst.Add(new t());
                rlst.Last().Intval = ls;
            }
            return rlst;
        }
        int _intval;
        public IntHolder()
        {

        }
        public IntHolder(int intval)
        {
            _intval = intval;
        }
        /// <summary>
        /// The setter discards its value, so the display text always reflects the current int.
        /// </summary>
        public string DisplayName
        {
            get
            {
                return _intval.ToString();
            }
            set
            {

            }
        }
        /// <summary>
        /// Names the property that holds the display text rather than returning the text itself.
        /// </summary>
        public string DisplayField
        {
            get
            {
                return "DisplayName";
            }
        }
        public string Description
        {
            get
            {
                return "IntHolder";
            }
        }
        public object PrimaryKey
        {
            get
            {
                return _intval;
            }
            // VB integer conversion accepts strings and other numeric types, so "42" becomes 42
            // and 2.5 rounds to even, giving 2. Values it cannot convert throw.
            set
            {
                _intval = Microsoft.VisualBasic.CompilerServices.Conversions.ToInteger(value);
            }
        }
        /// <summary>An int has no parent, so this does nothing.</summary>
        public void SetParent(GPI.IPK obj)
        {
        }
        public int Intval
        {
            get{
                return _intval;
            }
            set{
                _intval=value;
            }
        }
    }
}
