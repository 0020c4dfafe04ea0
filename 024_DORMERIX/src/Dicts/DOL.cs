/*
 * Appends a value to the list stored under a key, creating that list the first time the key is
 * seen.
 */
using System.Collections.Generic;

namespace DORMERIX.Dicts
{
    public class DOL
    {
            /// <summary>
            /// Values are kept in call order, and duplicates are allowed.
            /// </summary>
            public static void Add<t, c> (Dictionary<t, List<c>> dict, t key, c obj)
            {
                List<c> lstTemp = null;
                if (!dict.TryGetValue(key, out lstTemp))
                {
                    lstTemp = new List<c>();
                    lstTemp.Add(obj);
                    dict.Add(key, lstTemp);
                }
                else
                {
                    lstTemp.Add(obj);
                }
            }
        
    }
}
