/*
 * Caches PLC device values in string-keyed bit and word tables, plus display names for those keys.
 * It converts between these tables and typed PLC addresses. The typed indexers route to GetValue
 * and SetValue, which expand an address into its device addresses and let the address convert
 * between raw device values and its own value type. Only bool and short device values are stored,
 * and Values picks the table by that type. Each table is locked on its own object while it is read
 * or written.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    public class PlcValues
    {
        HashSetKeySortedDictionary<string, bool> BitValues { get; set; }
        HashSetKeySortedDictionary<string, short> WordValues { get; set; }
        HashSetKeySortedDictionary<string, string> Names { get; set; }

        public PlcValues()
        {
            BitValues = new HashSetKeySortedDictionary<string, bool>();
            WordValues = new HashSetKeySortedDictionary<string, short>();
            Names = new HashSetKeySortedDictionary<string, string>();
        }
        public bool this[PlcBitAdr adr]
        {
            get => this.GetValue(adr);
            set => this.SetValue(adr, value);
        }
        public short this[PlcWordAdr adr]
        {
            get => this.GetValue(adr);
            set => this.SetValue(adr, value);
        }
        public ushort this[PlcUWordAdr adr]
        {
            get => this.GetValue(adr);
            set => this.SetValue(adr, value);
        }
        public int this[PlcDWordAdr adr]
        {
            get => this.GetValue(adr);
            set => this.SetValue(adr, value);
        }
        public uint this[PlcUDWordAdr adr]
        {
            get => this.GetValue(adr);
            set => this.SetValue(adr, value);
        }
        public double this[PlcScalableWordAdr adr]
        {
            get => this.GetValue(adr);
            set => this.SetValue(adr, value);
        }
        public double this[PlcScalableDWordAdr adr]
        {
            get => this.GetValue(adr);
            set => this.SetValue(adr, value);
        }
        public string this[PlcStrAdr adr]
        {
            get => this.GetValue(adr);
            set => this.SetValue(adr, value);
        }
        public List<bool> this[PlcBitListWordAdr adr]
        {
            get => this.GetValue(adr);
            set => this.SetValue(adr, value);
        }
        
        /// <summary>
        /// An address that is not fully cached is converted from default device values, such as
        /// false or 0 words, so the read returns a value instead of failing.
        /// </summary>
        internal TValue GetValue<TAdr, TValue, TDeviceAdr, TDeviceValue>(IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue> adr)
                    where TDeviceAdr : IDevicePlcAdr<TDeviceAdr, TDeviceValue>
            where TAdr : IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue>
            => adr.GetRealValue(this.GetDeviceValues(adr, out _));

        /// <summary>
        /// Returns one value per device address, in the order GetDeviceAdrs yields them. isContains
        /// reports whether every one was cached.
        /// </summary>
        internal List<TDeviceValue> GetDeviceValues<TDeviceAdr, TDeviceValue>(IPlcAdr<TDeviceAdr, TDeviceValue> adr, out bool isContains)
            where TDeviceAdr : IDevicePlcAdr<TDeviceAdr, TDeviceValue>
        {
            var values = this.Values<TDeviceValue>();
            var ret = new List<TDeviceValue>();
            lock (values)
            {
                // ContainsAdr locks values again. Monitor locks are reentrant, so this nested lock
                // on the same thread does not block.
                if (this.ContainsAdr(adr).Not())
                {
                    // On a miss, a list sized by adr.Length is returned and no names are recorded.
                    ret.Initialize<TDeviceValue>(default(TDeviceValue), adr.Length);
                    isContains = false;
                    return ret;
                }
                foreach (var dAdr in adr.GetDeviceAdrs())
                    ret.Add(values[dAdr.Key]);
            }
            foreach (var dAdr in adr.GetDeviceAdrs())
            {
                // After a successful read, each named device address overwrites its stored name.
                // SetDeviceValues, by contrast, only adds names for keys that have none yet.
                if (!dAdr.Name.IsNullOrWhiteSpace())
                {
                    lock (this.Names)
                        this.Names[dAdr.Key] = dAdr.Name;
                }
            }
            isContains = true;
            return ret;
        }

        /// <summary>
        /// Raw single-key setters that bypass address conversion.
        /// </summary>
        internal void SetValue(string key, bool value)
        { lock (this.BitValues) this.BitValues[key] = value; }
        internal void SetValue(string key, short value)
        { lock (this.WordValues) this.WordValues[key] = value; }

        internal void SetValue<TAdr, TValue, TDeviceAdr, TDeviceValue>(IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue> adr, TValue value)
            where TDeviceAdr : IDevicePlcAdr<TDeviceAdr, TDeviceValue>
            where TAdr : IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue>
        {
            // Converts the value into device values and writes them as a block holding just this
            // address.
            this.SetDeviceValues(adr.ToBlock(1), adr.GetDeviceValue(value));
        }
        /// <summary>
        /// Each address's values are sliced out of the block-wide list by its offset from the
        /// block's first address. For example, with a block starting at 100, an address at 102 with
        /// length 2 takes values[2] and values[3]. values must therefore cover the whole block.
        /// </summary>
        internal void SetDeviceValues<TDeviceAdr, TDeviceValue>(IPlcAdrBlock<TDeviceAdr, TDeviceValue> block, List<TDeviceValue> values)
            where TDeviceAdr : IDevicePlcAdr<TDeviceAdr, TDeviceValue>
        {
            var plcValues = this.Values<TDeviceValue>();
            foreach (var adr in block.Adrs)
            {
                var adrValues = values.GetRange(adr.No - block.BeginAdr.No, adr.Length);
                var keys = adr.GetDeviceAdrs();
                for (var i = 0; i < keys.Count; i++)
                {
                    lock (plcValues)
                        plcValues[keys[i].Key] = adrValues[i];

                    // Only the first non-blank name written for a key is kept here. A later
                    // successful read can still replace it.
                    if (!keys[i].Name.IsNullOrWhiteSpace())
                    {
                        lock (this.Names)
                        {
                            if (this.Names.ContainsKey(keys[i].Key).Not())
                                this.Names[keys[i].Key] = keys[i].Name;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Pairs adrs and values by index, so values needs at least as many items as adrs.
        /// </summary>
        internal void SetDeviceValues<TDeviceAdr, TDeviceValue>(List<TDeviceAdr> adrs, List<TDeviceValue> values)
            where TDeviceAdr : IDevicePlcAdr<TDeviceAdr, TDeviceValue>
        {
            var plcValues = this.Values<TDeviceValue>();
            foreach (var i in adrs.Indexes())
            {
                var adr = adrs[i];
                var value = values[i];
                lock (plcValues)
                    plcValues[adr.Key] = value;


                if (!adrs[i].Name.IsNullOrWhiteSpace())
                {
                    lock (this.Names)
                    {
                        if (this.Names.ContainsKey(adrs[i].Key).Not())
                            this.Names[adrs[i].Key] = adrs[i].Name;
                    }
                }
            }
        }

        /// <summary>
        /// True only if every device address of adr is already cached. An address with no device
        /// addresses counts as contained.
        /// </summary>
        public bool ContainsAdr<TDeviceAdr, TDeviceValue>(IPlcAdr<TDeviceAdr, TDeviceValue> adr)
            where TDeviceAdr : IDevicePlcAdr<TDeviceAdr, TDeviceValue>
        {
            var values = this.Values<TDeviceValue>();
            lock (values)
            {
                foreach (var dAdr in adr.GetDeviceAdrs())
                {
                    if (values.ContainsKey(dAdr.Key).Not())
                        return false;
                }
                return true;
            }
        }
        /// <summary>
        /// Any device value type other than bool or short yields null, which callers then pass to
        /// lock.
        /// </summary>
        HashSetKeySortedDictionary<string, TDeviceValue> Values<TDeviceValue>()
        {
            if (typeof(TDeviceValue) == typeof(bool)) return (object)this.BitValues as HashSetKeySortedDictionary<string, TDeviceValue>;
            if (typeof(TDeviceValue) == typeof(short)) return (object)this.WordValues as HashSetKeySortedDictionary<string, TDeviceValue>;
            return null;
        }

        /// <summary>
        /// Each table's Clone locks only that table, so the three copies are taken one after
        /// another rather than as a single snapshot.
        /// </summary>
        public PlcValues Clone()
        {
            return new PlcValues()
            {
                BitValues = this.BitValues.Clone(),
                WordValues = this.WordValues.Clone(),
                Names = this.Names.Clone()
            };
        }
        public SortedDictionary<string, bool> CloneBitValues()
        {
            lock (this.BitValues)
                return this.BitValues.CloneDictionary();
        }
        public SortedDictionary<string, short> CloneWordValues()
        {
            lock (this.WordValues)
                return this.WordValues.CloneDictionary();
        }
        public SortedDictionary<string, string> CloneNames()
        {
            lock (this.Names)
                return this.Names.CloneDictionary();
        }
        /// <summary>
        /// Read and write are separate locked steps. A bit that was never set reads false and
        /// therefore becomes true.
        /// </summary>
        public void Invert(PlcBitAdr adr)
        {
            this[adr] = !this[adr];
        }
    }
}
