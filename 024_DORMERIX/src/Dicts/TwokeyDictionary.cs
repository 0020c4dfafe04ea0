/*
 * A dictionary keyed by a pair of values. Both keys are combined into a Tuple, whose equality
 * compares both parts, so equal key pairs always reach the same entry.
 */
using System;
using System.Collections.Generic;

namespace DORMERIX.Dicts
{
    public class TwokeyDictionary<A, B, C>
    {
        protected Dictionary<Tuple<A, B>, C> _dict = new Dictionary<Tuple<A, B>, C>();
        public Boolean TryGetValue(A KeyA,B KeyB,ref C item)
        {
            Tuple<A, B> lnkeyhash = getTPL(KeyA, KeyB);
                return _dict.TryGetValue(lnkeyhash, out item);
        }
        protected Tuple<A, B> getTPL(A KeyA, B KeyB)
        {
          return  new Tuple<A, B>(KeyA, KeyB);
        }
        /// <summary>
        /// Keeps the first item stored for a key pair; a later add with the same keys is silently
        /// ignored. It returns default(C) in both cases, never the stored item.
        /// </summary>
        public virtual C AddItem(A KeyA,B KeyB,C item)
        {
            Tuple<A,B> keyhash = getTPL(KeyA,KeyB);
            if (!_dict.ContainsKey(keyhash))
            {
                _dict.Add(keyhash, item);
            }
            return default(C);
        }
        public Boolean ContainsKey(A KeyA, B KeyB)
        {
            Tuple<A, B> keyhash = getTPL(KeyA, KeyB);
            return _dict.ContainsKey(keyhash);
        }
        public void Clear()
        {
            _dict.Clear();
        }
        /// <summary>
        /// Builds a new list on every read, so changing the returned list does not change the
        /// dictionary.
        /// </summary>
        public List<C> Values
        {
            get{
                List<C> rlist = new List<C>();
                foreach (C c in _dict.Values)
                    rlist.Add(c);
                return rlist;
            }
        }
    }
}
