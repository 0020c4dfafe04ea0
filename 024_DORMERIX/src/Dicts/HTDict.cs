using System.Collections.Generic;

namespace DORMERIX.Dicts
{
    /// <summary>
    /// Values keyed by two keys and grouped by the first: all values of one first key can be had
    /// together (TryGetDict) or just the first one added (TryGetFirstValue).
    /// </summary>
    public class HTDict<K1, K2, V>
    {
        protected Dictionary<K1, Dictionary<K2, V>> _dict = new Dictionary<K1, Dictionary<K2, V>>();

        /// <summary>Adds or replaces the value stored under the pair.</summary>
        public void Add(K1 keyA, K2 keyB, V value)
        {
            Dictionary<K2, V> inner;
            if (!_dict.TryGetValue(keyA, out inner))
            {
                inner = new Dictionary<K2, V>();
                _dict.Add(keyA, inner);
            }
            inner[keyB] = value;
        }

        public bool TryGetValue(K1 keyA, K2 keyB, out V value)
        {
            Dictionary<K2, V> inner;
            if (_dict.TryGetValue(keyA, out inner))
                return inner.TryGetValue(keyB, out value);
            value = default(V);
            return false;
        }

        /// <summary>The value added first under keyA (a value added under a second key later does not replace it).</summary>
        public bool TryGetFirstValue(K1 keyA, out V value)
        {
            Dictionary<K2, V> inner;
            if (_dict.TryGetValue(keyA, out inner))
            {
                foreach (V v in inner.Values)
                {
                    value = v;
                    return true;
                }
            }
            value = default(V);
            return false;
        }

        /// <summary>The values of keyA by their second key; the dictionary is the stored one.</summary>
        public bool TryGetDict(K1 keyA, out Dictionary<K2, V> dict)
        {
            return _dict.TryGetValue(keyA, out dict);
        }

        public bool ContainsKeyA(K1 keyA)
        {
            return _dict.ContainsKey(keyA);
        }

        public bool ContainsKey(K1 keyA, K2 keyB)
        {
            Dictionary<K2, V> inner;
            return _dict.TryGetValue(keyA, out inner) && inner.ContainsKey(keyB);
        }

        public void Clear()
        {
            _dict.Clear();
        }
    }
}
