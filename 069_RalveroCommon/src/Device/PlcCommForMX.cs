/*
 * Implements PlcCommBase over the ActEasyIF COM object, selected by a logical station number. Word
 * blocks are read and written with ReadDeviceBlock2 and WriteDeviceBlock2, and scattered words
 * with ReadDeviceRandom2. Bits are read through a word-aligned block read that is unpacked into a
 * BitArray, and they are written one at a time with SetDevice. In debug mode the object is created
 * but never opened, and the device calls are skipped.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using ACTMULTILib;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    public partial class PlcCommForMX : PlcCommBase
    {
        private ActEasyIF _Comm;

        /// <summary>
        /// Must be set before Init; it is applied to ActLogicalStationNumber just before Open.
        /// </summary>
        public int LogicalNo;

        protected override bool InitInner()
        {
            // Created even in debug mode, so IsOpen reports true after a debug Init.
            _Comm = new ActEasyIFClass();

            if (!IsDebug)
            {
                _Comm.ActLogicalStationNumber = LogicalNo;

                // A nonzero return means failure; _Comm is cleared so IsOpen reports the link
                // closed.
                if (_Comm.Open() != 0)
                {
                    LastErrMsg = ResStr(1);
                    _Comm = null;
                    return false;
                }
            }

            return true;
        }
        protected override bool TermInner()
        {
            if (_Comm != null)
            {
                _Comm.Close();
                _Comm = null;
            }

            return true;
        }

        protected override bool ReadInner(string device, int address, List<short> values)
        {
            if (!IsDebug)
            {
                short[] array = new short[values.Count];

                // Passing out array[0] hands the library the start of a buffer to fill with
                // values.Count words; in debug values keep the zeros set by the base class.
                if (_Comm.ReadDeviceBlock2(GetDeviceName(device, address), values.Count, out array[0]) != 0)
                {
                    LastErrMsg = string.Format("{0} Address={1} Count={2}", ResStr(2), GetDeviceName(device, address), values.Count);
                    return false;
                }

                for (int i = 0; i < values.Count; i++)
                {
                    values[i] = array[i];
                }
            }

            return true;
        }
        protected override bool ReadInner(List<string> devices, List<int> addresses, List<short> values)
        {
            short[] array = new short[values.Count];

            List<string> deviceAddress = new List<string>();
            foreach (int i in values.Indexes())
            {
                deviceAddress.Add(GetDeviceName(devices[i], addresses[i]));
            }

            if (!IsDebug)
            {
                // Device names are newline-separated, one word each; in debug array stays zero, so
                // values are overwritten with zeros.
                if (_Comm.ReadDeviceRandom2(deviceAddress.JoinStr("\n"), values.Count, out array[0]) != 0)
                {
                    LastErrMsg = ResStr(2);
                    return false;
                }
            }

            for (int i = 0; i < values.Count; i++)
            {
                values[i] = array[i];
            }

            return true;
        }
        protected override bool WriteInner(string device, int address, List<short> values)
        {
            if (!IsDebug)
            {
                // ToArray makes a copy, and its first element is passed by ref as the start of the
                // words to write.
                if (_Comm.WriteDeviceBlock2(GetDeviceName(device, address), values.Count, ref values.ToArray()[0]) != 0)
                {
                    LastErrMsg = string.Format("{0} Address={1} Count={2}", ResStr(3), GetDeviceName(device, address), values.Count);
                    return false;
                }
            }

            return true;
        }

        public override bool IsOpen
        {
            get
            {
                return _Comm != null;
            }
        }

        private static string ResStr(int no)
        {
            return ResString.GetStr("Device_PlcCommForMX", no);
        }
    }
    public partial class PlcCommForMX
    { 
        protected override bool ReadBitInner(string device, int address, List<bool> values)
        {
            if (!IsDebug)
            {
                //16の倍数に調整
                int adr = (address / 16) * 16;
                // Example: address 20 with 30 bits gives adr 16 and last bit 49, so it reads the
                // words at 16, 32 and 48, count 3.
                int count = (((address + values.Count - 1) / 16) * 16 - adr) / 16 + 1;

                short[] array = new short[count];
                if (_Comm.ReadDeviceBlock2(GetDeviceName(device, adr), count, out array[0]) != 0)
                {
                    LastErrMsg = string.Format("{0} Address={1} Count={2}", ResStr(2), GetDeviceName(device, adr), count);
                    return false;
                }

                List<byte> buf = new List<byte>();
                foreach (short value in array)
                {
                    buf.AddRange(BitConverter.GetBytes(value));
                }

                // The words are turned into little-endian bytes, so bit n of word k sits at index
                // k*16+n; offset address-adr (4 in the example) selects the first requested bit.
                System.Collections.BitArray bits = new System.Collections.BitArray(buf.ToArray());
                for (int i = 0; i < values.Count; i++)
                {
                    values[i] = bits[address - adr + i];
                }
            }

            return true;
        }
        protected override bool WriteBitInner(string device, int address, List<bool> values)
        {
            if (!IsDebug)
            {
                for (int i = 0; i < values.Count; i++)
                {
                    // Each bit is a separate SetDevice call; the loop stops at the first failure,
                    // and earlier bits stay written.
                    if (_Comm.SetDevice(GetDeviceName(device, address + i), values[i] ? 1 : 0) != 0)
                    {
                        LastErrMsg = ResStr(3) + " Address=" + GetDeviceName(device, address + i) + " Count=1";
                        return false;
                    }
                }
            }

            return true;
        }
        protected override string GetDeviceName(string device, int address)
        {
            bool isHex = IsHexDevice(device);

            // Hex devices use lowercase hex with no padding (X, 26 gives "X1a"); the others use
            // decimal (D, 100 gives "D100").
            return device + address.ToString(isHex ? "x" : "d");
        }

        public static bool IsHexDevice(string device)
        {
            return device.EqualsAny("X", "Y", "B", "W", "SB", "SW", "DX", "DY", "WW", "WR");
        }
    }
}
