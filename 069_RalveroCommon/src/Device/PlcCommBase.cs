/*
 * Forms the device-independent front of a PLC link that derived classes implement through the
 * abstract Inner methods. Init closes any previous link, records the debug flag and opens a new
 * one; Term closes it. Word reads and writes take lists whose size sets the word count and are
 * filled in place. Each 32-bit value is carried as two consecutive words, low word first. Failures
 * are reported as a false return with the message in LastErrMsg, and its setter also writes the
 * error log.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Forms;

using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    public abstract partial class PlcCommBase
    {
        /// <summary>
        /// The contract: Init and Term open and close the link, and read and write calls take the
        /// word count from values.Count. Reads fill values in place, and every call returns false
        /// after setting LastErrMsg.
        /// </summary>
        protected abstract bool InitInner();
        protected abstract bool TermInner();
        protected abstract bool ReadInner(string device, int address, List<short> values);
        protected abstract bool ReadInner(List<string> devices, List<int> addresses, List<short> values);
        protected abstract bool WriteInner(string device, int address, List<short> values);
        public abstract bool IsOpen { get; }
        protected abstract bool ReadBitInner(string device, int address, List<bool> values);
        protected abstract bool WriteBitInner(string device, int address, List<bool> values);

        //デバイス名の取得
        protected abstract string GetDeviceName(string device, int address);
    }

    public partial class PlcCommBase
    {
        private string _LastErrMsg = "";

        public string Name { get; set; } = "PLC";
        public bool IsDebug { get; private set; }

        /// <summary>
        /// Program.Init runs before any derived constructor body.
        /// </summary>
        protected PlcCommBase()
        {
            Program.Init();
        }

        public bool Init(bool debug)
        {
            // Calling Term first lets Init serve as a reconnect, and its result is ignored, so a
            // failed close does not stop the new open.
            Term();

            AddLog("Init START");

            // The error is cleared and the debug flag fixed before InitInner, because derived
            // classes read IsDebug while opening.
            _LastErrMsg = "";
            IsDebug = debug;

            if (!InitInner())
            {
                return false;
            }

            AddLog("Init END");

            return true;
        }
        public bool Term()
        {
            AddLog("Term START");

            if (!TermInner())
            {
                return false;
            }

            AddLog("Term END");

            return true;
        }
        /// <summary>
        /// Does nothing when already open; otherwise it reopens with the last debug flag, which is
        /// false if Init has never run.
        /// </summary>
        public bool Reinit()
        {
            if (IsOpen)
            {
                return true;
            }

            return Init(IsDebug);
        }
        public bool Read(List<string> devices, List<int> addresses, out List<short> values, bool writeLog)
        {
            values = new List<short>();

            // Argument errors are reported through LastErrMsg and false, not thrown.
            if (devices == null) { LastErrMsg = Exceptions.ArgumentNull("devices").Message; return false; }
            if (addresses == null) { LastErrMsg = Exceptions.ArgumentNull("addresses").Message; return false; }
            if (devices.Count != addresses.Count) { LastErrMsg = Exceptions.ArgumentInvalid("devices and addresses count").Message; return false; }

            for (int i = 0; i < devices.Count; i++)
            {
                // Zero-filled to one slot per device and address pair, so a debug implementation
                // that skips the device leaves zeros.
                values.Add(0); //初期値
            }

            //デバイス読込
            if (!ReadInner(devices, addresses, values))
            {
                return false;
            }

            if (writeLog)
            {
                AddLog("Read", devices, addresses, values);
            }

            return true;
        }
        public bool Read(string device, int address, int count, out List<short> values, bool writeLog)
        {
            values = new List<short>();

            //初期値
            for (int i = 0; i < count; i++)
            {
                values.Add(0);
            }

            //デバイス読込
            if (!ReadInner(device, address, values))
            {
                return false;
            }

            if (writeLog)
            {
                AddLog("Read", device, address, values);
            }

            return true;
        }
        public bool Read(string device, int address, out short value, bool writeLog)
        {
            value = 0;

            List<short> values;
            if (!Read(device, address, 1, out values, writeLog))
            {
                return false;
            }

            value = values[0];

            return true;
        }
        public bool Read(string device, int address, int count, out List<int> values, bool writeLog)
        {
            values = new List<int>();

            //初期値
            for (int i = 0; i < count; i++)
            {
                values.Add(0);
            }

            List<short> valuesForRead;
            // Reads two words per value, and the inner read is not logged, so only the int form
            // appears in the log.
            if (!Read(device, address, count * 2, out valuesForRead, false))
            {
                return false;
            }

            for (int i = 0; i < count; i++)
            {
                List<byte> bytes = new List<byte>();
                bytes.AddRange(BitConverter.GetBytes(valuesForRead[i * 2]));
                bytes.AddRange(BitConverter.GetBytes(valuesForRead[i * 2 + 1]));
                // Low word first: words 0x5678 then 0x1234 give bytes 78 56 34 12, which form
                // 0x12345678 on a little-endian machine.
                values[i] = BitConverter.ToInt32(bytes.ToArray(), 0);
            }

            if (writeLog)
            {
                AddLog("Read", device, address, values);
            }

            return true;
        }
        public bool Read(string device, int address, out int value, bool writeLog)
        {
            value = 0;

            List<int> values;
            if (!Read(device, address, 1, out values, writeLog))
            {
                return false;
            }

            value = values[0];

            return true;
        }
        public bool Write(string device, int address, List<short> values, bool writeLog)
        {
            if (writeLog)
            {
                AddLog("Write", device, address, values);
            }

            //デバイス書込
            if (!WriteInner(device, address, values))
            {
                return false;
            }

            return true;
        }
        public bool Write(string device, int address, short value, bool writeLog)
        {
            List<short> values = new List<short>();
            values.Add(value);

            if (!Write(device, address, values, writeLog))
            {
                return false;
            }

            return true;
        }
        public bool Write(string device, int address, List<int> values, bool writeLog)
        {
            if (writeLog)
            {
                AddLog("Write", device, address, values);
            }

            List<short> valuesForWrite = new List<short>();

            for (int i = 0; i < values.Count; i++)
            {
                List<byte> bytes = new List<byte>();
                bytes.AddRange(BitConverter.GetBytes(values[i]));
                // The inverse split puts the low word at address and the high word at address+1,
                // e.g. 0x12345678 gives 0x5678, then 0x1234.
                valuesForWrite.Add(BitConverter.ToInt16(bytes.ToArray(), 0));
                valuesForWrite.Add(BitConverter.ToInt16(bytes.ToArray(), 2));
            }

            //デバイス書込
            if (!Write(device, address, valuesForWrite, false))
            {
                return false;
            }

            return true;
        }
        public bool Write(string device, int address, int value, bool writeLog)
        {
            List<int> values = new List<int>();
            values.Add(value);

            if (!Write(device, address, values, writeLog))
            {
                return false;
            }

            return true;
        }

        #region ログ
        public string LastErrMsg
        {
            get
            {
                return _LastErrMsg;
            }

            // Every message set here is also written as an error log entry before it is stored.
            protected set
            {
                AddLog(value, true);

                _LastErrMsg = value;
            }
        }
        public void ThrowException()
        {
            throw new Exception(LastErrMsg);
        }
        //ログ出力
        public void AddLog(string msg, bool err = false)
        {
            // Errors go to the error module and other messages to the normal log, both tagged with
            // Name.
            if (err)
            {
                Ralvero.Common.Data.Err.Common.SetErr(Name, msg);
            }
            else
            {
                Ralvero.Common.Data.Log.Add(Name, msg, false);
            }
        }
        public void AddLog(string title, string device, int address, List<short> values)
        {
            List<string> valuesStr = new List<string>();
            foreach (short value in values)
            {
                // Four hex digits per word, so -1 prints as FFFF; the int overload below uses
                // eight.
                valuesStr.Add(value.ToString("X4"));
            }

            AddLog(title + " " + GetDeviceName(device, address) + "=0x" + string.Join(",", valuesStr.ToArray()));
        }
        public void AddLog(string title, string device, int address, short value)
        {
            List<short> values = new List<short>();
            values.Add(value);

            AddLog(title, device, address, values);
        }
        public void AddLog(string title, string device, int address, List<int> values)
        {
            List<string> valuesStr = new List<string>();
            foreach (int value in values)
            {
                valuesStr.Add(value.ToString("X8"));
            }

            AddLog(title + " " + GetDeviceName(device, address) + "=0x" + string.Join(",", valuesStr.ToArray()));
        }
        public void AddLog(string title, string device, int address, int value)
        {
            List<int> values = new List<int>();
            values.Add(value);

            AddLog(title, device, address, values);
        }

        private void AddLog(string title, List<string> devices, List<int> addresses, List<short> values)
        {
            List<string> text = new List<string>();

            // Assumes the three lists are index-aligned; Read has checked the first two counts and
            // built values to match them.
            foreach (int i in devices.Indexes())
            {
                text.Add("{0}=0x{1}".FormatStr(GetDeviceName(devices[i], addresses[i]), values[i].ToString("X4")));
            }

            AddLog(title + " " + text.JoinStr(","));
        }
        #endregion
    }
}
