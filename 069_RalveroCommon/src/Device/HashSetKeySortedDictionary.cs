/*
 * Wraps a SortedDictionary with a parallel HashSet of the same keys. Key lookups go to the hash
 * set, and ordered copies come from the sorted dictionary. The setter and both clone methods lock
 * on the instance itself, but the indexer getter and ContainsKey take no lock.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.Device
{
    class HashSetKeySortedDictionary<Tkey, TValue>
    {
        SortedDictionary<Tkey, TValue> Dictionary { get; set; } = new SortedDictionary<Tkey, TValue>();
        HashSet<Tkey> HashSetKeys { get; set; } = new HashSet<Tkey>();
        public TValue this[Tkey key]
        {
            // A key that was never set throws KeyNotFoundException from the SortedDictionary
            // indexer.
            get => this.Dictionary[key];
            set
            {
                lock (this)
                {
                    this.Dictionary[key] = value;
                    this.HashSetKeys.Add(key);
                }
            }
        }
        /// <summary>
        /// Keys enter both collections only through the indexer setter, so the hash set always
        /// holds the same keys as the dictionary.
        /// </summary>
        public bool ContainsKey(Tkey key) => this.HashSetKeys.Contains(key);
        public HashSetKeySortedDictionary<Tkey, TValue> Clone()
        {
            lock (this)
                return new HashSetKeySortedDictionary<Tkey, TValue>()
                { 
                    Dictionary = new SortedDictionary<Tkey, TValue>(this.Dictionary),
                    HashSetKeys = new HashSet<Tkey>(this.HashSetKeys)
                };
        }
        public SortedDictionary<Tkey, TValue> CloneDictionary()
        {
            lock (this)
                return new SortedDictionary<Tkey, TValue>(this.Dictionary);
        }
    }
}
