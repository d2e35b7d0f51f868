/*
 * Wraps one robot connection: Init builds a RobotDevice, register numbers and an FtpSeq from the
 * config, Open pings and then connects, and RefreshLastData polls device data into LastData,
 * dropping to the disconnected state when the ping fails, the read throws or the data is invalid.
 * SetRobotStyleNoAndStart writes a style number as bits to SDO outputs and then waits on
 * LastData's task state, so it relies on RefreshLastData being called elsewhere meanwhile. In
 * debug mode the loopback address is pinged and values come from the DebugKeys dictionary instead
 * of the device. RobotData bundles four result parts and counts as valid only when all four are.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.NcLib;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.NetworkInformation;
using System.Runtime.CompilerServices;
using System.Threading;

namespace EvlaTix.KMLL.FanucRobot
{
    public class Robot
    {
        public IFanucRobotConfig Config { get; private set; } = new FanucRobotConfigNull();

        /// <summary>
        /// Forwards to the current Device on every read, so after Init replaces Device this points
        /// at the new device's dictionary.
        /// </summary>
        public Dictionary<string, string> DebugKeys => Device.DebugKeys;

        /// <summary>
        /// Built with a null config until Init runs; Init, Open, refresh, ping failures and every
        /// register or IO call all go through this instance.
        /// </summary>
        private RobotDevice Device { get; set; } = new RobotDevice(null);

        private Ping Ping { get; } = new Ping();

        public RobotData LastData { get; private set; } = new RobotData();

        /// <summary>
        /// Passed to Ping.Send as 1000 ms.
        /// </summary>
        private TimeSpan PingTimeout => 1.Sec();

        /// <summary>
        /// Applied to Device.Timeout in Init as 5000 ms.
        /// </summary>
        private TimeSpan TransferTimeout => 5.Sec();

        public bool IsDebug => Config.IsDebug;

        /// <summary>
        /// Set only by ChangeStateToConnected and ChangeStateToDisconnected; most public reads
        /// return a neutral value instead of touching the device while this is false.
        /// </summary>
        public bool IsConnect { get; private set; } = false;

        private FtpSeq Ftp { get; set; } = new FtpSeq(new FanucRobotConfigNull());

        public Robot()
        {
            // The list is created with capacity 16, and Initialize is then called with a count of
            // 16 and a false factory, so IsEmergency starts out false.
            EmergencyIOList = new List<bool>(EmergencyIOCount);
            EmergencyIOList.Initialize(EmergencyIOCount, _ => false);
        }

        /// <summary>
        /// Returns the result of Skin.ExceptionResult; the device, register numbers and FTP
        /// sequence are all rebuilt from the new config, so calling it again discards the old
        /// device object.
        /// </summary>
        public bool Init(IFanucRobotConfig config)
        {
            Program.AddLog(this.Method(), "");

            return Skin.ExceptionResult(() =>
            {
                Config = config;
                Device = new RobotDevice(config);

                // Register numbers for process-end signalling are handed to the device only for
                // the Register end type; other end types leave them unset.
                if (config.ProcessEndType == FanucRobotProcessEndType.Register) {
                    Device.SetRegisterNos(config.GetRegisterEndNumRegNos(), config.GetRegisterEndStrRegNos());
                }

                // 5 seconds converted to milliseconds gives a device timeout of 5000.
                Device.Timeout = TransferTimeout.TotalMilliseconds.ToInt();

                Ftp = new FtpSeq(Config);
            });
        }

        public bool Term()
        {
            Program.AddLog(this.Method(), "");
            return true;
        }

        /// <summary>
        /// Pings first, outside ExceptionResult, so an unreachable host or missing address returns
        /// false without trying to connect; a ping exception is logged through Program.SetErr.
        /// </summary>
        public bool Open()
        {
            try {
                if (!IsPingCompleted()) return false;
            }
            catch (Exception e) {
                Program.SetErr(e);
                return false;
            }

            return Skin.ExceptionResult(() =>
            {
                ChangeStateToConnected();
                // The forced FTP file list refresh runs only when the connect attempt succeeded.
                if (IsConnect)
                    UpdateFtpFileList(true);
                Program.AddLog(this.Method(), "");
            });
        }

        public bool Close()
        {
            return Skin.ExceptionResult(() =>
            {
                ChangeStateToDisconnected();
            });
        }

        /// <summary>
        /// The work runs inside Skin.TryLock on this instance, the same monitor that the
        /// synchronized ChangeStateToDisconnected and the lock in SetRobotStyleNoAndStartInner use.
        /// </summary>
        public void RefreshLastData()
        {
            Skin.TryLock(this, () =>
            {
                try {
                    // A failed ping tears down the device and resets LastData even if IsConnect
                    // was true, so callers then see default data.
                    if (!IsPingCompleted()) {
                        ChangeStateToDisconnected();
                        return;
                    }

                    // Reached when the ping succeeded but no connection exists; LastData is left
                    // as it is, and no reconnect is attempted here.
                    if (!IsConnect) return;

                    RobotData data = Device.RefreshAndGetData();

                    // Invalid data is raised with a dump of the four validity flags, so the catch
                    // below logs it and disconnects; LastData only ever takes a fully valid
                    // RobotData.
                    if (!data.Valid) {
                        Program.ThrowException("Data is invalid. " + new
                        {
                            data.Valid,
                            AlarmValid = data.Alarm.Valid,
                            CurPosWValid = data.CurPosW.Valid,
                            CurPosUValid = data.CurPosU.Valid,
                            TaskValid = data.Task.Valid,
                        }.GetDump());
                    }

                    LastData = data;
                }
                catch (Exception e) {
                    // Disconnect errors are swallowed so that the original error stays the one
                    // that is reported.
                    Program.SetErr(e);
                    Skin.ExceptionIgnore(() => ChangeStateToDisconnected());
                }
            });
        }

        /// <summary>
        /// Synchronized on an instance method locks this object, so it cannot overlap a refresh or
        /// a style write on another thread.
        /// </summary>
        [MethodImpl(MethodImplOptions.Synchronized)]
        private void ChangeStateToDisconnected()
        {
            Device.Destroy();
            LastData = new RobotData();
            IsConnect = false;
        }

        /// <summary>
        /// IsConnect takes whatever ConnectOrReconnect returns; a false result leaves the robot
        /// marked disconnected and skips the FTP refresh in Open.
        /// </summary>
        private void ChangeStateToConnected()
        {
            IsConnect = Device.ConnectOrReconnect();
        }

        /// <summary>
        /// Returns true only for IPStatus.Success; a null reply also counts as failure because of
        /// the null-conditional comparisons.
        /// </summary>
        private bool IsPingCompleted()
        {
            // Debug mode always pings loopback, so an empty IpAddress does not matter there.
            string target = Config.IsDebug ? "127.0.0.1" : Config.IpAddress;

            if(target.IsNullOrEmpty())
                Program.ThrowException("Not set IP address.");

            PingReply reply = Ping.Send(target, PingTimeout.TotalMilliseconds.ToInt());

            // Timeouts are expected while the robot is off, so only other failure statuses are
            // written to the detail log.
            if (reply?.Status != IPStatus.Success) {
                if (reply?.Status != IPStatus.TimedOut)
                    Program.AddDetailLog(this.Method(), $"Ping {target} : {reply?.Status}");
            }

            return reply?.Status == IPStatus.Success;
        }

        /// <summary>
        /// When not connected this returns true at once, without writing anything or waiting.
        /// </summary>
        public bool SetRobotStyleNoAndStart(int styleNo)
        {
            if (!IsConnect) return true;

            bool ret;

            if (!IsDebug)
                ret = SetRobotStyleNoAndStartInner(styleNo);
            else
                ret = SetRobotStyleNoAndStartDebugAction(styleNo);

            if (!ret) {
                Program.AddLog($"SetRobotStyleNoAndStart fail");
                return false;
            }

            int retryCount = 0;

            // The wait reads LastData, which this method never refreshes; the state only changes
            // if RefreshLastData runs on another thread meanwhile.
            ProgramExecType state = LastData.Task.State.FromStateNum();

            bool done = false;

            // done becomes true only in the same pass where state is Executing, so the loop ends
            // on the first Executing read, or through the break once retries run out.
            while (!done || state != ProgramExecType.Executing)
                try {
                    state = LastData.Task.State.FromStateNum();

                    if (state == ProgramExecType.Executing)
                    {
                        done = true;
                    }

                    retryCount++;

                    if (!done) {
                        // The break happens when retryCount reaches 51; the finally still sleeps,
                        // so the wait gives up after about 51 × 100 ms ≈ 5.1 s.
                        if (retryCount > RetryCount)
                        {
                            Program.AddLog($"SetRobotStyleNoAndStart ExecTimeout");
                            break;
                        }
                    }
                }
                finally {
                    Thread.Sleep(100);
                }

            // Uses the non-short-circuit & on two bools; true only if the write succeeded and
            // Executing was seen.
            return ret & done;
        }

        private int RetryCount { get; } = 50;

        /// <summary>
        /// Holds the lock on this for the whole sequence, including its sleeps, so refreshes
        /// sharing the monitor wait about 250 ms or more.
        /// </summary>
        private bool SetRobotStyleNoAndStartInner(int styleNo)
        {
            lock (this)
                return Skin.Log(this.Method(), $"SetRobotStyleNoAndStart styleNo={styleNo}", () =>
                {
                    try {
                        int reg = 1;

                        // UO 1 is read first; a first value of 0 aborts with "CMDENBL OFF" before
                        // any output is written, and the catch turns it into false.
                        List<short> lst = Device.ReadUO(reg, 1);

                        Program.AddLog($"ReadUO Start={reg} Result={lst.JoinStr(",")}");

                        if (lst.First() == 0)
                            Program.ThrowException("CMDENBL OFF");


                        // Only the low 8 bits are used, least significant first: styleNo 5 gives
                        // 1,0,1,0,0,0,0,0, and for 300 bit 8 is dropped, giving the pattern for
                        // 44.
                        var buffer = new List<short>();
                        for (var i = 0; i < 8; i++)
                        {
                            buffer.Add((short)((styleNo >> i) & 1));
                        }

                        // SDO 9 to 16 are cleared before SDO 18 is raised and the new bits are
                        // written, so no bits from the previous style remain.
                        Device.WriteSDO(9, new List<short>
                        {
                            0,
                            0,
                            0,
                            0,
                            0,
                            0,
                            0,
                            0
                        });

                        var startNo = 18;
                        Device.WriteSDO(startNo, new List<short> { 1 });
                        Device.WriteSDO(9, buffer);
                        Thread.Sleep(100);
                        // With a value list of 0 both writes of the pulse are 0, so SDO 18 ends
                        // low about 100 ms after the style bits were written.
                        PulseWriteSDO(startNo, new List<short>{0});

                        Thread.Sleep(50);

                        var startNo2 = 11;
                        // UO 11 to 18 are read back only for the log; their values do not affect
                        // the result.
                        var buffer2 = Device.ReadUO(startNo2, 8);
                        Program.AddLog($"ReadUO Start={startNo2} Result={buffer2.JoinStr(",")}");
                        
                        return true;
                    }
                    catch (Exception e) {
                        Program.SetErr(e);
                        return false;
                    }
                });
        }

        /// <summary>
        /// Writes the values, waits 100 ms, then writes the same count of zeros, leaving every
        /// touched SDO at 0.
        /// </summary>
        private void PulseWriteSDO(int startNo, List<short> values)
        {
            Skin.Log($"PulseWriteSDO Start={startNo} values={values.JoinStr(",")}", () =>
            {
                Device.WriteSDO(startNo, values);
                Thread.Sleep(100);
                Device.WriteSDO(startNo, values.Select(_ => (short)0).ToList());
            });
        }

        /// <summary>
        /// Sets State to "0" now, then on a background task after 1 s fills the program keys and
        /// sets State "2", and after 2 s more sets it back to "0"; it returns true before any of
        /// that happens.
        /// </summary>
        private bool SetRobotStyleNoAndStartDebugAction(int styleNo)
        {
            DebugKeys["State"] = "0";

            AsyncWork.StartNow(() =>
            {
                Thread.Sleep(1000);
                DebugKeys["ProgName"] = GetDebugPrgNameForStyle(styleNo);
                DebugKeys["ParentProg"] = GetDebugPrgNameForStyle(styleNo);
                DebugKeys["State"] = "2";
                Thread.Sleep(2000);
                DebugKeys["State"] = "0";
            });
            return true;
        }

        /// <summary>
        /// Holds one flag per read SDO that is not ignored; an empty list means no emergency.
        /// </summary>
        private List<bool> EmergencyIOList { get; set; }

        public bool IsEmergency => EmergencyIOList.Any(x => x);

        internal static int EmergencyIOCount => 16;

        internal static int EmergencyIOStartNo => 21;

        /// <summary>
        /// SDO 26 is excluded: with start 21 it is index 5 of the read block.
        /// </summary>
        internal static List<int> IgnoreEmergencyIONos => new List<int> { 26 };

        /// <summary>
        /// Always returns true; device read errors propagate to the caller as exceptions.
        /// </summary>
        public bool ReadEmergencyIO(List<short> debugIoList)
        {
            // Disconnected resets to an empty list, so IsEmergency reports false rather than the
            // last read value.
            if (!IsConnect) {
                EmergencyIOList = new List<bool>(EmergencyIOCount);
                return true;
            }

            List<short> readList;

            if (!IsDebug)
                readList = ReadSDO(EmergencyIOStartNo, EmergencyIOCount);
            else
                readList = debugIoList.ToList();

            // Reads SDO 21 to 36 and maps index x to SDO x + 21, dropping 26, so 15 flags remain;
            // a debug list is filtered the same way whatever its length.
            List<short> list = readList.Indexes().Where(x => !IgnoreEmergencyIONos.Contains(x + EmergencyIOStartNo))
                                       .Select(x => readList[x]).ToList();

            // Any nonzero value counts as active.
            EmergencyIOList = list.Select(x => x != 0).ToList();

            return true;
        }

        /// <summary>
        /// Writes 0 to SDI 2; failures are only logged, never thrown.
        /// </summary>
        public void WriteHoldInput()
        {
            try {
                Device.WriteSDI(2, new List<short> { 0 });
            }
            catch (Exception e)
            {
                Program.SetErr(e);
            }
        }

        private string GetDebugPrgNameForStyle(int styleNo)
        {
            return $"STYLE_PRG_{styleNo:00}";
        }

        public List<short> ReadUO(int startNo, int count) => Device.ReadUO(startNo, count);

        public List<short> ReadSDO(int startNo, int count) => Device.ReadSDO(startNo, count);

        public List<short> ReadSDI(int startNo, int count) => Device.ReadSDI(startNo, count);

        public List<int> ReadGO(int startNo, int count) => Device.ReadGO(startNo, count);

        public List<int> ReadGI(int startNo, int count) => Device.ReadGI(startNo, count);

        public void WriteSDO(int startNo, List<short> values) => Device.WriteSDO(startNo, values);

        public void WriteSDI(int startNo, List<short> values) => Device.WriteSDI(startNo, values);

        public void WriteGO(int startNo, List<int> values) => Device.WriteGO(startNo, values);

        public void WriteGI(int startNo, List<int> values) => Device.WriteGI(startNo, values);

        /// <summary>
        /// SDO and SDI take the value as a short, GO and GI take it as an int; any other IO type
        /// throws ArgumentOutOfRangeException.
        /// </summary>
        public void WriteIoTest(TransferRobotSignalForRobot sig)
        {
            var sv = new List<short> { sig.WriteVal.ToShort() };
            var iv = new List<int> { sig.WriteVal };

            switch (sig.RobotIoType) {
                case TransferRobotIoType.SDO:
                    WriteSDO(sig.RobotIoNo, sv);
                    break;

                case TransferRobotIoType.GO:
                    WriteGO(sig.RobotIoNo, iv);
                    break;

                case TransferRobotIoType.SDI:
                    WriteSDI(sig.RobotIoNo, sv);
                    break;

                case TransferRobotIoType.GI:
                    WriteGI(sig.RobotIoNo, iv);
                    break;

                default:
                    throw new ArgumentOutOfRangeException();
            }
        }

        /// <summary>
        /// Same dispatch as WriteIoTest, driven by a RobotIoInfo and an explicit value.
        /// </summary>
        public void WriteIo(RobotIoInfo ioInfo, int writeValue)
        {
            var sv = new List<short> { writeValue.ToShort() };
            var iv = new List<int> { writeValue };

            switch (ioInfo.RobotIoType) {
                case TransferRobotIoType.SDO:
                    WriteSDO(ioInfo.RobotIoNo, sv);
                    break;

                case TransferRobotIoType.GO:
                    WriteGO(ioInfo.RobotIoNo, iv);
                    break;

                case TransferRobotIoType.SDI:
                    WriteSDI(ioInfo.RobotIoNo, sv);
                    break;

                case TransferRobotIoType.GI:
                    WriteGI(ioInfo.RobotIoNo, iv);
                    break;

                default:
                    throw new ArgumentOutOfRangeException();
            }
        }

        /// <summary>
        /// Reads one point; an empty result gives 0 through FirstOrDefault, and short values widen
        /// to int.
        /// </summary>
        public int ReadIo(RobotIoInfo ioInfo)
        {
            switch (ioInfo.RobotIoType) {
                case TransferRobotIoType.SDO:
                    return ReadSDO(ioInfo.RobotIoNo, 1).FirstOrDefault();

                case TransferRobotIoType.GO:
                    return ReadGO(ioInfo.RobotIoNo, 1).FirstOrDefault();

                case TransferRobotIoType.SDI:
                    return ReadSDI(ioInfo.RobotIoNo, 1).FirstOrDefault();

                case TransferRobotIoType.GI:
                    return ReadGI(ioInfo.RobotIoNo, 1).FirstOrDefault();

                default:
                    throw new ArgumentOutOfRangeException();
            }
        }

        public string ReadIoTest(TransferRobotSignalForRobot sig)
        {
            switch (sig.RobotIoType) {
                case TransferRobotIoType.SDO:
                    return ReadSDO(sig.RobotIoNo, 1).FirstOrDefault().ToString();

                case TransferRobotIoType.GO:
                    return ReadGO(sig.RobotIoNo, 1).FirstOrDefault().ToString();

                case TransferRobotIoType.SDI:
                    return ReadSDI(sig.RobotIoNo, 1).FirstOrDefault().ToString();

                case TransferRobotIoType.GI:
                    return ReadGI(sig.RobotIoNo, 1).FirstOrDefault().ToString();

                default:
                    throw new ArgumentOutOfRangeException();
            }
        }

        /// <summary>
        /// Passing int.MinValue as the switch number means the configured register number is used.
        /// </summary>
        public string GetPartsNoRegisterValue(int switchRegisterNo = int.MinValue, bool isDetailLog = true)
        {
            RobotPartsNoConfig c = Config.RobotPartsNoConfig;
            return GetPartsNoRegisterValueInner(c, switchRegisterNo, isDetailLog);
        }

        /// <summary>
        /// Builds a one-off config with reading enabled, so only IsConnect and IsDebug still decide
        /// the path; in debug mode the register number is ignored and the PartsNoRegister key is
        /// read.
        /// </summary>
        public string GetPartsNoRegisterValueForDebug(bool isNumber, int registerNo)
        {
            RobotPartsNoConfig c = new RobotPartsNoConfig()
            {
                ReadEnabled = true,
                RobotRegisterType = isNumber ? RobotRegisterType.Num : RobotRegisterType.Str,
                RegisterNo = registerNo,
            };

            return GetPartsNoRegisterValueInner(c, int.MinValue, false);
        }

        /// <summary>
        /// Returns (true, int.MinValue) when disconnected, so callers must check the value and not
        /// just Success; device errors give (false, int.MinValue).
        /// </summary>
        public (bool Success, int val) GetNumRegister(int regNo, bool isDetailLog = true)
        {
            void msg(MethodInfoLite method, string msg)
            {
                if (isDetailLog) Program.AddDetailLog(method, msg);
                else Program.AddLog(method, msg);
            }

            if (!IsConnect)
                return (true, int.MinValue);

            try {
                int result = int.MinValue;
                if (!IsDebug) {
                    object val = new object();
                    if (!Device.DataNumReg.GetValue(regNo, ref val))
                        Program.ThrowException($"DataNumReg.GetValue fail index={regNo}");

                    // A value that does not parse as an int becomes int.MinValue, with Success
                    // still true.
                    result = val.ToString().ToInt(int.MinValue);
                }
                else {
                    // Debug values come from the key "RegisterValue_" plus the number, so register
                    // 7 reads "RegisterValue_7".
                    result = DebugKeys.ValueOrDefault($"RegisterValue_{regNo}").ToInt(int.MinValue);
                }

                msg(this.Method(), $"End RegNo={regNo} Result={result}");
                return (true, result);
            }
            catch (Exception e) {
                Program.SetErr(e);
                return (false, int.MinValue);
            }
        }

        /// <summary>
        /// Mirrors GetNumRegister for string registers: disconnected gives (true, ""), errors give
        /// (false, "").
        /// </summary>
        public (bool Success, string val) GetStrRegister(int regNo, bool isDetailLog = true)
        {
            void msg(MethodInfoLite method, string msg)
            {
                if (isDetailLog) Program.AddDetailLog(method, msg);
                else Program.AddLog(method, msg);
            }

            if (!IsConnect)
                return (true, "");

            try {
                string result = "";
                if (!IsDebug) {
                    string val = "";
                    if (!Device.DataString.GetValue(regNo, ref val))
                        Program.ThrowException($"DataString.GetValue fail index={regNo}");

                    result = val;
                }
                else {
                    result = DebugKeys.ValueOrDefault($"RegisterValue_{regNo}");
                }

                msg(this.Method(), $"End RegNo={regNo} Result={result}");
                return (true, result);
            }
            catch (Exception e) {
                Program.SetErr(e);
                return (false, "");
            }
        }

        /// <summary>
        /// Every failure path, including disabled reading and a missing connection, returns an
        /// empty string, so callers cannot tell them apart from an empty register.
        /// </summary>
        private string GetPartsNoRegisterValueInner(RobotPartsNoConfig partsConfig, int switchRegisterNo = int.MinValue, bool isDetailLog = true)
        {
            void msg(MethodInfoLite method, string msg)
            {
                if (isDetailLog) Program.AddDetailLog(method, msg);
                else Program.AddLog(method, msg);
            }

            if (!partsConfig.ReadEnabled) return "";
            if (!IsConnect) return "";

            try {
                msg(this.Method(), $"Start Type={partsConfig.RobotRegisterType} No={partsConfig.RegisterNo} SwitchNo={switchRegisterNo}");

                object result = new object();
                // A switch number other than int.MinValue overrides partsConfig.RegisterNo; the
                // sentinel keeps the configured number.
                int no = switchRegisterNo != int.MinValue ? switchRegisterNo :
                         partsConfig.RegisterNo;

                if (!IsDebug) {
                    if (partsConfig.RobotRegisterType == RobotRegisterType.Num) {
                        if (!Device.DataNumReg.GetValue(no, ref result))
                            Program.ThrowException($"DataNumReg.GetValue fail index={no}");

                        msg(this.Method(), $"DataNumReg.GetValue Result={result}");
                    }
                    else {
                        string val = "";
                        if (!Device.DataString.GetValue(no, ref val))
                            Program.ThrowException($"DataString.GetValue fail index={no}");

                        msg(this.Method(), "DataString.GetValue Result=" + val);
                        result = val;
                    }

                    msg(this.Method(), $"End Result={result}");
                }
                else {
                    // Debug mode ignores both the register type and the number and returns the
                    // single PartsNoRegister key, or "" if it is absent.
                    if (!DebugKeys.ContainsKey("PartsNoRegister"))
                        result = "";
                    else
                        result = DebugKeys["PartsNoRegister"];
                }

                return result.ToString();
            }
            catch (Exception e) {
                Program.SetErr(e);
                return "";
            }
        }

        public string FixPrgName(string prgNo)
        {
            return Ftp.FixPrgName(prgNo);
        }

        public string[] GetPrg(string prgName)
        {
            return Ftp.GetPrg(prgName);
        }

        public void UpdateFtpFileList(bool forceUpdate = false)
        {
            Ftp.UpdateFtpFileList(forceUpdate);
        }

        /// <summary>
        /// Copies six hand axes and three additional axes from the world frame (CurPosW) and the
        /// user frame (CurPosU) of LastData; after a disconnect this copies a freshly built
        /// RobotData.
        /// </summary>
        public HandlingRobotData CreateHandlingRobotData()
        {
            return new HandlingRobotData
            {
                WorldX = LastData.CurPosW.HandRobotAxisX,
                WorldY = LastData.CurPosW.HandRobotAxisY,
                WorldZ = LastData.CurPosW.HandRobotAxisZ,
                WorldW = LastData.CurPosW.HandRobotAxisW,
                WorldP = LastData.CurPosW.HandRobotAxisP,
                WorldR = LastData.CurPosW.HandRobotAxisR,
                World1 = LastData.CurPosW.AddAxis1,
                World2 = LastData.CurPosW.AddAxis2,
                World3 = LastData.CurPosW.AddAxis3,
                UserX = LastData.CurPosU.HandRobotAxisX,
                UserY = LastData.CurPosU.HandRobotAxisY,
                UserZ = LastData.CurPosU.HandRobotAxisZ,
                UserW = LastData.CurPosU.HandRobotAxisW,
                UserP = LastData.CurPosU.HandRobotAxisP,
                UserR = LastData.CurPosU.HandRobotAxisR,
                User1 = LastData.CurPosU.AddAxis1,
                User2 = LastData.CurPosU.AddAxis2,
                User3 = LastData.CurPosU.AddAxis3,
            };
        }
    }

    /// <summary>
    /// The parts are get-only and set at construction, so a RobotData is replaced as a whole, never
    /// updated in place.
    /// </summary>
    public class RobotData
    {
        /// <summary>
        /// One invalid part makes the whole snapshot invalid, which RefreshLastData treats as an
        /// error.
        /// </summary>
        public bool Valid => Alarm.Valid && CurPosW.Valid && CurPosU.Valid && Task.Valid;
        /// <summary>
        /// An alarm only counts when the alarm part is valid and its number is nonzero.
        /// </summary>
        public bool HasAlarm => Alarm.Valid && Alarm.AlarmNumber != 0;

        public AlarmValue.Result Alarm { get; } = new AlarmValue.Result();
        public CurPosValue.Result CurPosW { get; } = new CurPosValue.Result();
        public CurPosValue.Result CurPosU { get; } = new CurPosValue.Result();
        public TaskValue.Result Task { get; } = new TaskValue.Result();

        public RobotData()
        {
        }

        public RobotData(AlarmValue.Result alarm, CurPosValue.Result curPosW, CurPosValue.Result curPosU, TaskValue.Result task)
        {
            Alarm = alarm;
            CurPosW = curPosW;
            CurPosU = curPosU;
            Task = task;
        }
    }
}
