/*
 * Drives a controller through the Keyence LJV7 native API and turns the profiles it streams into
 * per-head measurement rows. Init opens a USB or Ethernet link and registers ReceiveData as the
 * high-speed callback. StartScan clears old data and starts the stream, and the callback then
 * appends raw Int32 words to RecvBuffer. EndScan optionally waits for a profile count, stops the
 * stream, and RecvBufferToValues splits each profile across the used heads. A static counter
 * shared by all instances decides when the library-wide initialize and finalize calls run, device
 * operations run under CommLockObj, and in debug mode native calls are skipped.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Runtime.InteropServices;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Ralvero.Common;
using System.Threading.Tasks;

namespace Ralvero.Common.Device
{
    public class ProfilerForLj : ProfilerBase
    {
        /// <summary>
        /// Kept in a field for the object's lifetime because this same delegate instance is handed
        /// to native code in Init and is called back from there while scanning.
        /// </summary>
        private readonly Keyence.HightSpeedDataCallBack Callback;

        private bool Scanning { get; set; }

        /// <summary>
        /// Raw Int32 words of all received profiles, back to back; written by ReceiveData and read
        /// by ProfileCount and RecvBufferToValues, always under a lock on the list itself.
        /// </summary>
        private List<Int32> RecvBuffer { get; }

        /// <summary>
        /// Int32 words per profile as reported by the last callback; stays 0 until the first data
        /// arrives.
        /// </summary>
        private Int32 ProfileSize { get; set; }

        public Int32 DeviceId { get; set; }

        public ProfilerLjCommType CommType { get; set; }

        public string IpAddress { get; set; }

        public int PortNo { get; set; }

        public int HighSpeedPortNo { get; set; }

        private bool Initialized { get; set; }

        /// <summary>
        /// Shared by all instances: counts non-debug sessions so LJV7IF_Initialize runs only for
        /// the first one and LJV7IF_Finalize only once the count is back to zero.
        /// </summary>
        private static Int32 RealInitializedCount { get; set; }

        public bool LogOutputOfBufferValue { get; set; }

        /// <summary>
        /// Init, Term, scans and commands each run under this lock through the Lock step of their
        /// action chain, so they never overlap for one instance.
        /// </summary>
        private readonly object CommLockObj = new object();

        public ProfilerForLj()
        {
            Callback = new Keyence.HightSpeedDataCallBack(ReceiveData);
            Scanning = false;
            RecvBuffer = new List<Int32>();
            ProfileSize = 0;

            // ヘッド数は2つあることが多いので、最初から作っておく
            for (int i = 0; i < 2; i++)
            {
                AddHead();
            }

            DeviceId = 0;
            CommType = ProfilerLjCommType.Usb;
            IpAddress = "192.168.0.1";
            PortNo = 24691;
            HighSpeedPortNo = 24692;
            Initialized = false;
            LogOutputOfBufferValue = false;
        }

        /// <summary>
        /// Appends DeviceId so logs and error messages tell controllers apart.
        /// </summary>
        public override string Name => base.Name + DeviceId.ToString();

        static ProfilerForLj()
        {
            RealInitializedCount = 0;
        }

        /// <summary>
        /// Native callback: size is bytes per profile and count is profiles in this batch. Example:
        /// size 3228 and count 10 give 807 words per profile and 8070 words copied. The user value
        /// passed in Init is not read here.
        /// </summary>
        private void ReceiveData(IntPtr buffer, UInt32 size, UInt32 count, UInt32 notify, UInt32 user)
        {
            // 1プロファイル当たりサイズ[Byte] ÷ int = プロファイル当たりの要素数
            UInt32 pSize = size / 4;
            ProfileSize = (int)pSize;

            // Intの配列にコピーする
            var buff = new Int32[pSize * count];
            Marshal.Copy(buffer, buff, 0, (int)(pSize * count));

            // 溜める用の用に用意したリストへコピーする
            lock (RecvBuffer)
            {
                // Locked because the callback runs while ProfileCount and RecvBufferToValues may
                // read the list on other threads.
                RecvBuffer.AddRange(buff);
            }
        }

        public override int ProfileCount
        {
            get
            {
                lock (RecvBuffer)
                {
                    if (ProfileSize == 0)
                    {
                        return 0;
                    }
                    // Integer division, so a partly received profile is not counted; e.g. 2000
                    // words at 807 per profile gives 2.
                    return RecvBuffer.Count / ProfileSize;
                }
            }
        }

        /// <summary>
        /// 受信バッファの備品を受け取って測定値に変えて、
        /// ヘッドにセットする
        /// </summary>
        /// <param name="profileCount"></param>
        private void RecvBufferToValues(int profileCount = -1)
        {
            // The lock is held for the whole conversion so the callback cannot grow the list while
            // rows are copied out of it.
            lock (RecvBuffer)
            {
                Skin.Log($"RecvBufferToValues profileCount={profileCount}", () =>
                {
                    // プロファイル数は念のため受信バッファのプロファイル数より小さくなるように修正する
                    if (profileCount < 0)
                    {
                        profileCount = ProfileCount;
                    }
                    else
                    {
                        profileCount = profileCount.ToUnder(ProfileCount);
                    }

                    var heads = UseHeads;
                    // Each used head gets exactly profileCount row slots before the parallel loop,
                    // since SetValues writes by row index.
                    foreach (var x in heads)
                    {
                        x.ResizeValues(profileCount);
                    }

                    // 並列で処理する
                    Parallel.ForEach(Enumerable.Range(0, profileCount).ToList().Divide(Environment.ProcessorCount), indexesX =>
                    {
                        foreach (var y in indexesX)
                        {
                            var startIndex = ProfileSize * y;

                            // リスト化して整形してからヘッドにセットする
                            var p = new Int32[ProfileSize - 7]; // ヘッダー等の7つは捨ててしまう
                            // Skips the first 6 words and drops the last one. Example: ProfileSize
                            // 807 gives 800 values taken from words 6 to 805 of that profile.
                            RecvBuffer.CopyTo(startIndex + 6, p, 0, p.Length);    // ヘッダーを飛ばした位置から入れる
                            
                            if (LogOutputOfBufferValue && y == 0) AddLog($"First Values {p.JoinStr(",")}");

                            var outValues = new List<float>();
                            foreach (var x in p)
                            {
                                // Example: a raw word of 123456 becomes 1.23456.
                                var value = (float)x / 100000f; // 5桁あげる
                                // Raw words at or below -2147483645 become NaN, which SetValues
                                // leaves out of min/max and CreateImg with bounds maps to
                                // minValue.
                                if (x <= -2147483645)
                                {
                                    value = float.NaN;
                                }
                                outValues.Add(value);
                            }

                            foreach (var x in heads.Indexes())
                            {
                                // The values are cut into equal consecutive blocks, one per used
                                // head in order: with 800 values and two heads, head 0 gets 0–399
                                // and head 1 gets 400–799.
                                heads[x].SetValues(y, outValues.GetRange(HeadProfileSize * x, HeadProfileSize));
                            }
                        }
                    });
                });
            }
        }

        /// <summary>
        /// １つのプロファイラ当たりの要素数
        /// </summary>
        private int HeadProfileSize
        {
            get
            {
                if (UseHeads.Count <= 0) return 0;
                // Returns 0 with no used heads; integer division drops leftover words, e.g. 800
                // values over 3 heads gives 266 each.
                return (ProfileSize - 7) / UseHeads.Count;
            }
        }

        public override bool Init()
        {
            return Factory.Action(new System.Action(() =>
            {
                // A second Init on an open instance does nothing, so the shared counter is not
                // raised twice.
                if (Initialized) return;

                if (RealInitializedCount == 0)
                {
                    AddLog("LJV7IF_Initialize");
                    ExecDll(() => Keyence.LJV7.LJV7IF_Initialize());
                }

                // 残っているかもしれないので、先に破棄しておく
                new Action(() =>
                {
                    AddLog("LJV7IF_StopHighSpeedDataCommunication");
                    ExecDll(() => Keyence.LJV7.LJV7IF_StopHighSpeedDataCommunication(DeviceId));
                }).ExceptionIgnore();
                new Action(() =>
                {
                    AddLog("LJV7IF_HighSpeedDataCommunicationFinalize");
                    ExecDll(() => Keyence.LJV7.LJV7IF_HighSpeedDataCommunicationFinalize(DeviceId));
                }).ExceptionIgnore();
                {
                    switch (CommType)
                    {
                        case ProfilerLjCommType.Usb:
                            AddLog("LJV7IF_UsbOpen");
                            ExecDll(() => Keyence.LJV7.LJV7IF_UsbOpen(DeviceId));
                            AddLog("LJV7IF_HighSpeedDataUsbCommunicationInitalize");
                            // If the high-speed setup fails after the USB link opened, the link is
                            // closed before the error propagates so it is not left open.
                            try
                            {
                                ExecDll(() => Keyence.LJV7.LJV7IF_HighSpeedDataUsbCommunicationInitalize(DeviceId, Callback, 1, (uint)DeviceId));
                            }
                            catch
                            {
                                new Action(() =>
                                {
                                    AddLog("LJV7IF_CommClose");
                                    ExecDll(() => Keyence.LJV7.LJV7IF_CommClose(DeviceId));
                                }).ExceptionIgnore();
                                throw;
                            }
                            break;
                        case ProfilerLjCommType.Lan:
                            var lanConfig = new Keyence.LJV7IF_ETHERNET_CONFIG();
                            // IpAdressBytes throws on a malformed address, which aborts Init
                            // before the Ethernet link is opened.
                            lanConfig.abyIpAddress = IpAdressBytes;
                            lanConfig.wPortNo = (UInt16)PortNo;
                            AddLog("LJV7IF_EthernetOpen");
                            ExecDll(() => Keyence.LJV7.LJV7IF_EthernetOpen(DeviceId, ref lanConfig));
                            AddLog("LJV7IF_HighSpeedDataEthernetCommunicationInitalize");
                            // High-speed data uses its own port, separate from the command port in
                            // lanConfig; DeviceId is passed as the callback's user value.
                            ExecDll(() => Keyence.LJV7.LJV7IF_HighSpeedDataEthernetCommunicationInitalize(DeviceId, ref lanConfig, (UInt16)HighSpeedPortNo, Callback, 1, (uint)DeviceId));
                            break;
                        default:
                            throw Exceptions.NotSupported();
                    }
                }

                Initialized = true;
                // Debug instances never call the library, so they stay out of the shared count.
                if (!IsDebug)
                {
                    RealInitializedCount++;
                }
                AddLog("RealInitializedCount=" + RealInitializedCount.ToString());
            })).Log(Name, "Init").Lock(CommLockObj).ExceptionResult().Invoke();
        }

        private byte[] IpAdressBytes
        {
            get
            {
                try
                {
                    var ary = IpAddress.Split('.');
                    // Exactly four dot-separated parts, each parsed as a byte; a part above 255, a
                    // non-number or a wrong part count all end in the same resource message.
                    if (ary.Length != 4) throw new Exception();

                    return ary.Select(byte.Parse).ToArray();
                }
                catch
                {
                    throw new Exception(ResStr(1));
                }
            }
        }

        public override bool Term()
        {
            return Factory.Action(new System.Action(() =>
            {
                new Action(() =>
                {
                    // Only an initialized instance closes its link and lowers the shared count;
                    // errors here are ignored so Term still reaches the finalize check.
                    if (!Initialized) return;
                    Initialized = false;

                    if (!IsDebug)
                    {
                        RealInitializedCount--;
                    }
                    AddLog("RealInitializedCount=" + RealInitializedCount.ToString());

                    AddLog("LJV7IF_StopHighSpeedDataCommunication");
                    ExecDll(() => Keyence.LJV7.LJV7IF_StopHighSpeedDataCommunication(DeviceId));
                    AddLog("LJV7IF_HighSpeedDataCommunicationFinalize");
                    ExecDll(() => Keyence.LJV7.LJV7IF_HighSpeedDataCommunicationFinalize(DeviceId));
                    AddLog("LJV7IF_CommClose");
                    ExecDll(() => Keyence.LJV7.LJV7IF_CommClose(DeviceId));
                }).ExceptionIgnore();

                new Action(() =>
                {
                    // Runs even when this instance was not initialized, as long as the shared
                    // count is zero.
                    if (RealInitializedCount == 0)
                    {
                        AddLog("LJV7IF_Finalize");
                        ExecDll(() => Keyence.LJV7.LJV7IF_Finalize());
                    }
                }).ExceptionIgnore();
            })).Log(Name, "Term").Lock(CommLockObj).ExceptionResult().Invoke();
        }

        /// <summary>
        /// ダミー用(Release時は処理しない)
        /// </summary>
        /// <param name="func"></param>
        private void ExecDll(Func<int> func)
        {
            // In debug mode func is never invoked, so no native call happens and nothing is
            // checked.
            if (IsDebug) return;

            ChkRet(func());
        }

        private void ChkRet(int ret)
        {
            // Zero is success; any other code becomes an exception whose message names the device
            // and code, with extra text appended for the codes listed below.
            if (ret == 0) return;

            string errorMessage = ResStr(2).FormatStr(Name, ret);
            switch (ret)
            {
                case 0x1000: errorMessage += ResStr(3); break;
                case 0x1001: errorMessage += ResStr(4); break;
                case 0x1002: errorMessage += ResStr(5); break;
                case 0x1003: errorMessage += ResStr(6); break;
                case 0x1004: errorMessage += ResStr(7); break;
                case 0x1005: errorMessage += ResStr(8); break;
                case 0x1006: errorMessage += ResStr(9); break;
                case 0x1007: errorMessage += ResStr(10); break;
                case 0x1009: errorMessage += ResStr(11); break;
                case 0x100A: errorMessage += ResStr(12); break;
                case 0x100B: errorMessage += ResStr(13); break;
                case 0x100C: errorMessage += ResStr(14); break;
            }
            throw new Exception(errorMessage);
        }

        public override bool StartScan()
        {
            return Factory.Action(new System.Action(() =>
            {
                // Stops and converts any scan still running before the buffers are cleared.
                EndScan();

                lock (RecvBuffer)
                {
                    // Old raw words and head rows are dropped so the new scan starts empty;
                    // ProfileSize keeps its last value until the next callback.
                    RecvBuffer.Clear();
                }
                foreach (var x in Heads.Values)
                {
                    x.Clear();
                }

                var req = new Keyence.LJV7IF_HIGH_SPEED_PRE_START_REQ();
                req.bySendPos = 0x02;
                var profileInfo = default(Keyence.LJV7IF_PROFILE_INFO);
                AddLog("LJV7IF_PreStartHighSpeedDataCommunication");
                ExecDll(() => Keyence.LJV7.LJV7IF_PreStartHighSpeedDataCommunication(DeviceId, ref req, ref profileInfo));
                AddLog("LJV7IF_StartHighSpeedDataCommunication");
                ExecDll(() => Keyence.LJV7.LJV7IF_StartHighSpeedDataCommunication(DeviceId));

                // Set only after both native calls succeeded; EndScan does nothing while this is
                // false.
                Scanning = true;
            })).Log(Name, "StartScan").Lock(CommLockObj).ExceptionResult().Invoke();
        }

        public override bool EndScan()
        {
            // Without a count, EndScanInner converts every whole profile buffered so far.
            return EndScanInner();
        }

        public override bool EndScan(int profileCount, int timeoutMsec)
        {
            return EndScanInner(profileCount, timeoutMsec);
        }

        private bool EndScanInner(Int32 profileCount = -1, Int32 timeoutMsec = 0)
        {
            // Checked before the lock and action chain; reports success when no scan is running.
            if (Scanning == false) return true;

            return Factory.Action(new System.Action(() =>
            {
                try
                {
                    // profileCount指定ありの場合
                    if (profileCount >= 0 && !IsDebug)
                    {
                        // 指定個数以上測定するまでストップチェックする
                        var sw = Stopwatch.StartNew();
                        // Polls every millisecond; a timeout exception skips the conversion and
                        // leaves Scanning true, while the finally block still stops the stream.
                        while (ProfileCount < profileCount)
                        {
                            if (sw.ElapsedMilliseconds > timeoutMsec) throw Exceptions.Timeout();
                            // TimeSpan.FromSeconds等はお金がかかるので、小さい時間を指定したい時は別の方法を使う
                            System.Threading.Thread.Sleep(1);
                        }
                    }
                }
                finally
                {
                    new Action(() =>
                    {
                        AddLog("LJV7IF_StopHighSpeedDataCommunication");
                        ExecDll(() => Keyence.LJV7.LJV7IF_StopHighSpeedDataCommunication(DeviceId));
                    }).ExceptionIgnore();
                }
                
                // 受信バッファを変換して測定データの変数にセットする
                RecvBufferToValues(profileCount);

                // Reached only when waiting and conversion both succeeded.
                Scanning = false;
            })).Log(Name, $"EndScan profileCount={profileCount}").Lock(CommLockObj).ExceptionResult().Invoke();
        }

        /// <summary>
        /// コントローラーをリブートする
        /// </summary>
        /// <returns></returns>
        public bool RebootController()
        {
            return Factory.Action(new System.Action(() =>
            {
                AddLog("LJV7IF_RebootController");
                ExecDll(() => Keyence.LJV7.LJV7IF_RebootController(DeviceId));
            })).Log(Name, "RebootController").Lock(CommLockObj).ExceptionResult().Invoke();
        }

        private static string ResStr(int no)
        {
            // Looks up text stored under this class's key by number.
            return IA.Program.ResStr.Get("ProfilerForLj", no);
        }

        public override bool ChangeProgram(int programNo)
        {
            return Factory.Action(new System.Action(() =>
            {
                AddLog("LJV7IF_ChangeActiveProgram");
                // programNo is cast to byte, so values above 255 wrap.
                ExecDll(() => Keyence.LJV7.LJV7IF_ChangeActiveProgram(DeviceId, (byte)programNo));
            })).Log(Name, $"{nameof(ChangeProgram)} programNo={programNo}").Lock(CommLockObj).ExceptionResult().Invoke();
        }

        public bool GetConnected()
        {
            return Factory.Action(new System.Action(() =>
            {
                // Needs a prior successful Init on this instance.
                if (!Initialized) throw Exceptions.NotInitialized();

                AddLog("LJV7IF_GetError");
                // A pinned 100-slot buffer receives the error codes; the outcome depends only on
                // the call's return code through ChkRet, not on the codes read.
                using (var errCodes = new PinnedArray<UInt16>(100))
                {
                    Byte errCount = 0;
                    ExecDll(() => Keyence.LJV7.LJV7IF_GetError(DeviceId, (Byte)errCodes.Count, ref errCount, errCodes.ArrayPtr));
                }
            })).Log(Name, "GetConnected").Lock(CommLockObj).ExceptionResult().Invoke();
        }
    }
}
