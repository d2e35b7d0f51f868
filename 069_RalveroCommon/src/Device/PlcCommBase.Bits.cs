/*
 * Adds bit-level reads and writes on top of the abstract ReadBitInner and WriteBitInner.
 * Single-value overloads wrap one value in a one-element list and call the list form. Reads are
 * logged only after they succeed, while writes are logged before the device call. A bool-list log
 * formatter and an internal overridable IsBitPacking flag, which defaults to true, complete the
 * class.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    public partial class PlcCommBase
    {
        public bool ReadBit(string device, int address, out bool value, bool writeLog)
        {
            value = false;

            List<bool> values;
            if (!ReadBit(device, address, 1, out values, writeLog))
            {
                return false;
            }

            // Index 0 exists because the list passed down was sized to exactly one entry.
            value = values[0];

            return true;
        }
        public bool ReadBit(string device, int address, int count, out List<bool> values, bool writeLog)
        {
            // Pre-sized with count false entries; the inner implementation fills them in place and
            // takes the list size as the number of bits to read.
            values = new List<bool>(new bool[count]);

            if (!ReadBitInner(device, address, values))
            {
                return false;
            }

            if (writeLog)
            {
                AddLog("Read", device, address, values);
            }

            return true;
        }
        public bool WriteBit(string device, int address, List<bool> values, bool writeLog)
        {
            // Logged before the attempt, so a failed write still appears in the log, and its error
            // comes through LastErrMsg.
            if (writeLog)
            {
                AddLog("Write", device, address, values);
            }

            if (!WriteBitInner(device, address, values))
            {
                return false;
            }

            return true;
        }
        public bool WriteBit(string device, int address, bool value, bool writeLog)
        {
            List<bool> values = new List<bool>() { value };

            if (!WriteBit(device, address, values, writeLog))
            {
                return false;
            }

            return true;
        }
    }
    public partial class PlcCommBase
    {
        /// <summary>
        /// Each value is rendered with To01Str, and the values are joined by commas after the
        /// device name of the first address.
        /// </summary>
        public void AddLog(string title, string device, int address, List<bool> values)
        {
            List<string> strs = new List<string>();
            foreach (bool value in values)
            {
                strs.Add(value.To01Str());
            }

            AddLog("{0} {1}={2}".FormatStr(title, GetDeviceName(device, address), strs.JoinStr(",")));
        }
        public void AddLog(string title, string device, int address, bool value)
        {
            List<bool> values = new List<bool>() { value };

            AddLog(title, device, address, values);
        }
    }
    public partial class PlcCommBase
    {
        internal virtual bool IsBitPacking
        {
            get
            {
                return true;
            }
        }
    }
}
