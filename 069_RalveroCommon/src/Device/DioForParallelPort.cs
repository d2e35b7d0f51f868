/*
 * Drives a PC parallel port as digital I/O through the native WinIo32 driver. Open parses the
 * device name as a hex base port. Inputs are read from base+1 and outputs are
 * read-modified-written at base+2, and each logical bit number is mapped to a physical bit and
 * polarity. Interrupts are emulated: SetInterrupt registers a bit and starts a 10 ms timer, and
 * the timer handler compares each registered bit with its last level and raises OnNotifyInterrupt
 * on matching edges. In debug mode the driver is never touched, and reads report off.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using Ralvero.Common.Data;
using Ralvero.Common.Data.Err;

namespace Ralvero.Common.Device
{
    /// <summary>
    /// パソコンのパラレルポートをデジタル入出力する制御装置
    /// </summary>
    public class DioForParallelPort : DioBase
    {
        /// <summary>
        /// Base I/O address, defaulting to 888 as the helper comments below note; Open replaces it
        /// with the value parsed from the device name.
        /// </summary>
        private ushort _BasePort = 888;
        /// <summary>
        /// Set only after the driver has initialised. ChkOpen gates every I/O call on it, and the
        /// timer handler stops polling while it is false.
        /// </summary>
        private bool _IsOpne = false;
        /// <summary>
        /// Created by the first SetInterrupt. Close disposes it and sets it to null, and the
        /// Elapsed handler checks that before restarting a timer.
        /// </summary>
        private System.Timers.Timer _Timer = null;
        /// <summary>
        /// Keyed by logical input bit and shared between SetInterrupt and the timer thread, so
        /// every access locks on the dictionary itself.
        /// </summary>
        private Dictionary<short, InterruptData> _InterruptDatas = new Dictionary<short, InterruptData>();

        public override bool Open(string deviceName)
        {
            try
            {
                // Closing first means a reopen releases the previous timer and driver session
                // before the new base port is taken.
                Close();

                _IsOpne = false;

                // The name is parsed as hex, e.g. "378" gives 0x378 = 888; a non-hex name throws
                // into the catch, so Open returns false with the message in LastErrMsg.
                _BasePort = Convert.ToUInt16(deviceName, 16);

                _Timer = null;
                // Registrations from an earlier session are dropped, so interrupts must be set
                // again after every Open.
                _InterruptDatas.Clear();

                AddLog("Open START");

                // In debug mode no driver is loaded, and every later port read and write is
                // skipped as well.
                if (!IsDebug)
                {
                    if (!InitializeWinIo())
                    {
                        throw new Exception(ResStr(1));
                    }
                }

                _IsOpne = true;

                return true;
            }
            catch (Exception ex)
            {
                LastErrMsg = ex.Message;
                return false;
            }
        }
        public override bool Close()
        {
            try
            {
                if (_Timer != null)
                {
                    _Timer.Enabled = false;
                    _Timer.Dispose();
                    _Timer = null;
                }

                if (_IsOpne)
                {
                    AddLog("Close START");

                    if (!IsDebug)
                    {
                        if (!ShutdownWinIo())
                        {
                            throw new Exception(ResStr(2));
                        }
                    }

                    _IsOpne = false;
                }

                return true;
            }
            catch (Exception ex)
            {
                LastErrMsg = ex.Message;
                return false;
            }
        }
        public override bool InputBit(short bit, out bool on, bool writeLog = true)
        {
            on = false;

            // A closed port returns false with ResStr(7) in LastErrMsg, but a failed port read
            // below throws instead of returning false.
            if (!ChkOpen())
            {
                return false;
            }

            uint val = 0;
            if (!IsDebug)
            {
                if (!GetPortVal(GetInPort(bit), out val, 1))
                {
                    throw new Exception(ResStr(3));
                }
            }

            // Example: input 0 maps to physical bit 6 with inverted logic, so a port value of 0x40
            // reads off and 0x00 reads on.
            on = GetBit(val, GetInBit(bit), GetInLogic(bit));
            if (IsDebug)
            {
                on = false;
            }

            if (writeLog)
            {
                AddLog(string.Format("IN{0}={1}", bit, on ? "ON" : "OFF"));
            }

            return true;
        }
        public override bool OutputBit(short bit, bool on, bool writeLog = true)
        {
            // Logged before the open check, so attempts on a closed port still appear in the log.
            if (writeLog)
            {
                AddLog(string.Format("OUT{0}={1}", bit, on ? "ON" : "OFF"));
            }

            if (!ChkOpen())
            {
                return false;
            }

            // Read-modify-write: the current output byte is read first so SetBit changes one bit
            // and the others keep their level; in debug val stays 0 and nothing is written.
            uint val = 0;
            if (!IsDebug)
            {
                if (!GetPortVal(GetOutPort(bit), out val, 1))
                {
                    throw new Exception(ResStr(4));
                }
            }

            SetBit(ref val, on, GetOutBit(bit), GetOutLogic(bit));

            if (!IsDebug)
            {
                if (!SetPortVal(GetOutPort(bit), val, 1))
                {
                    throw new Exception(ResStr(5));
                }
            }

            return true;
        }
        public override bool EchoBackBit(short bit, out bool on, bool writeLog = true)
        {
            on = false;

            if (!ChkOpen())
            {
                return false;
            }

            uint val = 0;
            if (!IsDebug)
            {
                if (!GetPortVal(GetOutPort(bit), out val, 1))
                {
                    throw new Exception(ResStr(6));
                }
            }

            // Uses the same output port and mapping as OutputBit, so it reports the level last
            // driven, not an external input.
            on = GetBit(val, GetOutBit(bit), GetOutLogic(bit));
            if (IsDebug)
            {
                on = false;
            }

            if (writeLog)
            {
                AddLog(string.Format("Echo{0}={1}", bit, on ? "ON" : "OFF"));
            }

            return true;
        }
        public override bool IsOpen
        {
            get
            {
                return _IsOpne;
            }
        }
        public override bool SetInterrupt(short bit, DioInterruptMode mode)
        {
            AddLog(string.Format("SetInterrupt IN{0}={1}", bit, mode.ToString()));

            if (!ChkOpen())
            {
                return false;
            }

            // Created once with a 10 ms interval; it keeps running until Close even if every
            // registration is later removed.
            if (_Timer == null)
            {
                _Timer = new System.Timers.Timer(10);
                _Timer.Elapsed += new System.Timers.ElapsedEventHandler(_Timer_Elapsed);

                _Timer.Enabled = true;
            }

            lock (_InterruptDatas)
            {
                // Registering a bit again replaces its previous mode, and mode Off only removes
                // it.
                if (_InterruptDatas.ContainsKey(bit))
                {
                    _InterruptDatas.Remove(bit);
                }

                if (mode != DioInterruptMode.Off)
                {
                    InterruptData id = new InterruptData() { Mode = mode };

                    // The current level is stored as the baseline so the first tick fires only on
                    // a real change; if this read fails, the bit stays unregistered because its
                    // old entry is already gone.
                    if (!InputBit(bit, out id.On, false))
                    {
                        return false;
                    }

                    _InterruptDatas.Add(bit, id);
                }
            }

            return true;
        }
        void _Timer_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            // The timer is taken from sender rather than the field so the finally block can tell
            // whether Close or a reopen has replaced it.
            System.Timers.Timer timer = (System.Timers.Timer)sender;
            try
            {
                // Stopped while the handler runs so a slow poll cannot overlap the next tick; the
                // finally block restarts it unless Close has released it.
                timer.Enabled = false;

                if (!ChkOpen())
                {
                    return;
                }

                lock (_InterruptDatas)
                {
                    // Notifications are raised on the timer's thread while the dictionary lock is
                    // held.
                    foreach (short bit in _InterruptDatas.Keys)
                    {
                        // InterruptData is a class, so updating id.On changes the stored entry
                        // without writing to the dictionary during enumeration.
                        InterruptData id = _InterruptDatas[bit];

                        bool on;
                        InputBit(bit, out on, false);

                        // Mode is tested as flags, so a mode with both the Rise and Fall bits
                        // reports both edges. Example: a bit that was off and now reads on raises
                        // one Rise notification if Rise is set; otherwise only its baseline is
                        // updated.
                        if ((id.Mode & DioInterruptMode.Rise) != 0
                            && !id.On 
                            && on)
                        {
                            AddLog(string.Format("NotifyInterrupt IN{0}={1}", bit, id.Mode.ToString()));

                            OnNotifyInterrupt(bit, DioInterruptMode.Rise);
                        }

                        if ((id.Mode & DioInterruptMode.Fall) != 0
                            && id.On 
                            && !on)
                        {
                            AddLog(string.Format("NotifyInterrupt IN{0}={1}", bit, id.Mode.ToString()));

                            OnNotifyInterrupt(bit, DioInterruptMode.Fall);
                        }

                        id.On = on;
                    }
                }
            }
            finally
            {
                // The timer restarts only if it is still the current one; after Close, _Timer is
                // null, so the disposed timer stays stopped, and the catch covers disposal racing
                // this line.
                if (timer == _Timer)
                {
                    try
                    {
                        timer.Enabled = true;
                    }
                    catch (ObjectDisposedException)
                    {
                    }
                }
            }
        }

        /// <summary>
        /// The bit argument is unused, and all inputs share the one status port.
        /// </summary>
        private ushort GetInPort(short bit)
        {
            //(888:Base port address) + 1 = Input port address

            return (ushort)(_BasePort + 1);
        }
        /// <summary>
        /// Logical inputs 0–4 map to physical bits 6, 7, 5, 4, 3; any other number falls back to
        /// bit 6, the same as input 0.
        /// </summary>
        private int GetInBit(short bit)
        {
            switch (bit)
            {
                case 0:
                    return 6;

                case 1:
                    return 7;

                case 2:
                    return 5;

                case 3:
                    return 4;

                case 4:
                    return 3;

                default:
                    return 6;
            }
        }
        /// <summary>
        /// Only input 1 keeps the raw level; GetBit inverts every other input.
        /// </summary>
        private bool GetInLogic(short bit)
        {
            return new int[] { 1 }.Contains(bit);
        }
        private ushort GetOutPort(short bit)
        {
            //(888:Base port address) + 2 = Output port address

            return (ushort)(_BasePort + 2);
        }
        /// <summary>
        /// Outputs 0–2 map to physical bits 1–3, and any other number falls back to bit 1.
        /// </summary>
        private int GetOutBit(short bit)
        {
            switch (bit)
            {
                case 0:
                    return 1;

                case 1:
                    return 2;

                case 2:
                    return 3;

                default:
                    return 1;
            }
        }
        /// <summary>
        /// Only output 1 is written as given; every other output is inverted before it reaches the
        /// port.
        /// </summary>
        private bool GetOutLogic(short bit)
        {
            return new int[] { 1 }.Contains(bit);
        }
        private bool ChkOpen()
        {
            if (!_IsOpne)
            {
                LastErrMsg = ResStr(7);

                return false;
            }

            return true;
        }
        /// <summary>
        /// Example: value 0x80 with bit 7 gives on when logic is true and off when logic is false.
        /// </summary>
        private bool GetBit(uint value, int bit, bool logic)
        {
            bool on = (value & (uint)(1 << bit)) != 0;

            if (!logic)
            {
                on = !on;
            }

            return on;
        }
        /// <summary>
        /// The inversion is applied before setting, so GetBit with the same logic reads back the
        /// requested state. Example: on=true, bit 1, logic false clears bit 1, turning 0x03 into
        /// 0x01.
        /// </summary>
        private void SetBit(ref uint value, bool on, int bit, bool logic)
        {
            if (!logic)
            {
                on = !on;
            }

            if (on)
            {
                value = value | (uint)(1 << bit);
            }
            else
            {
                value = value & ~(uint)(1 << bit);
            }
        }

        #region ☆WinIO 宣言☆
        /// <summary>
        /// Native entry points: Open calls initialise and Close calls shutdown, and every port
        /// access passes size 1, meaning one byte.
        /// </summary>
        [DllImport("WinIo32.dll")]
        static extern bool InitializeWinIo();
        [DllImport("WinIo32.dll")]
        static extern bool GetPortVal(ushort PortAddr, out uint pPortVal, ushort Size);
        [DllImport("WinIo32.dll")]
        static extern bool SetPortVal(ushort PortAddr, uint PortVal, ushort Size);
        [DllImport("WinIo32.dll")]
        static extern bool ShutdownWinIo();
        #endregion

        private static string ResStr(int no)
        {
            return ResString.GetStr("DioForParallelPort", no);
        }

        /// <summary>
        /// Holds one registration per input bit: the requested edge mode and the last sampled
        /// level.
        /// </summary>
        sealed class InterruptData
        {
            public DioInterruptMode Mode;
            public bool On;
        }
    }
}
