/*
 * Dictionary of per-channel values keyed by AioCh.Key, with indexers that take either a key string
 * or a channel and return default for an unknown key instead of throwing. ReadOnlyAioValues offers
 * the same lookups without setters.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;
namespace Ralvero.Common.Device
{
    public class AioValues<TValue> : Dictionary<string, TValue>
    {
        public AioValues() {}
        public AioValues(IDictionary<string, TValue> dictionary) : base(dictionary) { }
        public AioValues(IEnumerable<AioCh> chs, TValue value)
        {
            foreach (AioCh ch in chs)
            {
                // One entry per channel, all holding the same value; channels sharing a Key
                // overwrite each other.
                this[ch] = value;
            }
        }
        public AioValues(IEnumerable<AioCh> chs, Func<AioCh, TValue> valueFunc)
        {
            foreach (AioCh ch in chs)
            {
                // Each channel's value comes from valueFunc.
                this[ch] = valueFunc.Invoke(ch);
            }
        }
        /// <summary>
        /// new hides the Dictionary indexer, so the default-on-missing rule holds only through an
        /// AioValues-typed reference; through a Dictionary reference a missing key throws.
        /// </summary>
        public new TValue this[string key]
        {
            get
            {
                if (!ContainsKey(key))
                {
                    return default;
                }
                return base[key];
            }
            set
            {
                base[key] = value;
            }
        }
        public TValue this[AioCh ch]
        {
            get { return this[ch.Key]; }
            set { this[ch.Key] = value; }
        }

        public ReadOnlyAioValues<TValue> AsReadOnly()
        {
            return new ReadOnlyAioValues<TValue>(this);
        }
    }
    public class ReadOnlyAioValues<TValue> : ReadOnlyDictionary<string, TValue>
    {
        public ReadOnlyAioValues() : base(new AioValues<TValue>()) { }
        public ReadOnlyAioValues(AioValues<TValue> values) : base(values) { }

        public new TValue this[string key]
        {
            // Casts BaseDictionary back to AioValues so a missing key returns default.
            get { return (BaseDictionary as AioValues<TValue>)[key]; }
        }
        public TValue this[AioCh ch]
        {
            get { return (BaseDictionary as AioValues<TValue>)[ch]; }
        }
    }
}
