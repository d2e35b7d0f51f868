/*
 * Describes a typed OPC item: its server tag, whether it may be written, whether its reads and
 * writes are logged, and an optional display name. Each instance also gets a unique client handle
 * from a shared counter at construction. The subclasses only fix the value type that Opc reads and
 * writes for the tag: bool, short, UInt16, int, string, double or float.
 */
using System;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    public class OpcAdr<TValue> : IOpcAdr
    {
        public string Tag { get; }
        public int ClientHandle { get; }
        public bool CanWrite { get; }
        public bool IgnoreLog { get; }
        public string Name { get; }
        public OpcAdr(string tag, bool canWrite, bool ignoreLog = false, string name = "")
        {
            this.Tag = tag;
            // Every construction takes the next handle, so two addresses with the same tag still
            // get different handles. Opc matches data change notifications against this value.
            this.ClientHandle = OpcClientHandleCreator.Create();
            this.CanWrite = canWrite;
            this.IgnoreLog = ignoreLog;
            this.Name = name;
        }
        /// <summary>
        /// For example, tag "T1" with name "Speed" gives "T1[Speed]". A blank or whitespace name
        /// gives just "T1".
        /// </summary>
        public string FullName
            => this.Name.IsNullOrWhiteSpace() ? this.Tag : this.Tag + "[" + this.Name + "]";
    }
    static class OpcClientHandleCreator
    {
        static int HandleCounter { get; set; }

        /// <summary>
        /// Increments under a lock keyed by a fixed string, so concurrent constructors never
        /// receive the same number. The first handle issued is 1.
        /// </summary>
        public static int Create()
            => Skin.LockByStr("AC1E4893-025A-4858-8E3B-14203F46A5C2", () => 
            {
                HandleCounter++;
                return HandleCounter;
            });
    }
    public class OpcBitAdr : OpcAdr<bool>
    {
        public OpcBitAdr(string tag, bool canWrite, bool ignoreLog = false, string name = "") : base(tag, canWrite, ignoreLog, name)
        {
        }
    }
    public class OpcWordAdr : OpcAdr<short>
    {
        public OpcWordAdr(string tag, bool canWrite, bool ignoreLog = false, string name = "") : base(tag, canWrite, ignoreLog, name)
        {
        }
    }
    public class OpcUWordAdr : OpcAdr<UInt16>
    {
        public OpcUWordAdr(string tag, bool canWrite, bool ignoreLog = false, string name = "") : base(tag, canWrite, ignoreLog, name)
        {
        }
    }
    public class OpcDWordAdr : OpcAdr<int>
    {
        public OpcDWordAdr(string tag, bool canWrite, bool ignoreLog = false, string name = "") : base(tag, canWrite, ignoreLog, name)
        {
        }
    }
    public class OpcStrAdr : OpcAdr<string>
    {
        public OpcStrAdr(string tag, bool canWrite, bool ignoreLog = false, string name = "") : base(tag, canWrite, ignoreLog, name)
        {
        }
    }
    public class OpcDoubleAdr : OpcAdr<double>
    {
        public OpcDoubleAdr(string tag, bool canWrite, bool ignoreLog = false, string name = "") : base(tag, canWrite, ignoreLog, name)
        {
        }
    }
    public class OpcFloatAdr : OpcAdr<float>
    {
        public OpcFloatAdr(string tag, bool canWrite, bool ignoreLog = false, string name = "") : base(tag, canWrite, ignoreLog, name)
        {
        }
    }
}
