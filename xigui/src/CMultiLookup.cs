/*
 * A dictionary that can also find a key from its value, matching the values' text
 * case-insensitively under the current culture and returning the key type's default when nothing
 * matches.
 */
using System;
using System.Xml.Serialization;
using System.Collections.Generic;
using Xi.Common.Support;

namespace xi_gui
{
    public class CMultiLookup<K, V> : Dictionary<K, V>
    {
        //=========================================================================
        public K ReverseLookup(V cValue)
        {
            foreach (KeyValuePair<K, V> cItem in this)
            {
                if (String.Equals(cValue.ToString(), cItem.Value.ToString(), StringComparison.CurrentCultureIgnoreCase))
                    return cItem.Key;
            }
            return default(K);
        }
    }
}
