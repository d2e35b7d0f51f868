/*
 * Drives a video capture device through a filter graph built with the Axi helpers. Init tears down
 * any old graph, then Connect builds source, grabber and renderer filters, settles on a frame
 * size, bit depth and frame interval, registers a grabber callback and starts the graph. The
 * callback stores a frame in LiveBmp only while a capture is waiting. CaptureInner clears LiveBmp,
 * waits for a fresh frame, clones it and hands it to SetImage. Term stops the graph and releases
 * every COM object in reverse order of creation. Static helpers list devices as "name" or
 * "name:index" strings, and GetFilterInfo parses those strings back.
 */
using DSLab;
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using System.Threading;


namespace Ralvero.Common.Device
{
    /// <summary>
    /// Each instance owns one graph and one callback object, and both are reused across Init and
    /// Term cycles.
    /// </summary>
    public class CameraForDSLab : CameraBase
    {
        #region プロパティ

        public String DeviceName { get; set; } = "";

        // デバイスが変わった場合も、VideoSizeで指定された値を優先して使用
        public Size VideoSize { get { return _VideoSize; } set { _VideoSize = value; VideoSizeAuto = (value == default(Size)); } }
        /// <summary>
        /// Setting 0 turns BitCountAuto on, so Connect then takes the bit depth from the device's
        /// largest format. VideoSize works the same way with default(Size).
        /// </summary>
        public int BitCount { get { return _BitCount; } set { _BitCount = value; BitCountAuto = (value == 0); } }

        /// <summary>
        /// Converted in Connect to 100-nanosecond units. For example, 100 ms becomes 10000 * 100 =
        /// 1,000,000.
        /// </summary>
        public TimeSpan FrameTime { get; set; } = IntMixIn.MSec(100);

        public bool VideoSizeAuto { get; set; } = true;

        public bool BitCountAuto { get; set; } = true;

        /// <summary>
        /// Created once and kept, so Disconnect can unhook the Notify handler and Connect can hook
        /// it again.
        /// </summary>
        private CxSampleGrabberCB VideoGrabberCB { get; } = new CxSampleGrabberCB();

        // RenderFilterGraphで利用している参照カウントの高いCOMオブジェクトの為のクラス
        private ComObjectCreater ComObjectCreater { get; } = new ComObjectCreater();

        #endregion

        #region ローカル変数

        // 動画再生にかかわるフィルタグラフマネージャ
        private IGraphBuilder Graph { get; set; }
        private ICaptureGraphBuilder2 Builder { get; set; }

        private IBaseFilter VideoSource { get; set; }
        private IBaseFilter VideoGrabber { get; set; }
        private IBaseFilter VideoRenderer { get; set; }

        private IAMCameraControl CameraControl { get; set; }

        /// <summary>
        /// Read from the grabber after the graph is connected, so it describes the negotiated
        /// format that e.ToImage needs to decode each sample.
        /// </summary>
        private VIDEOINFOHEADER VideoInfoHeader;

        /// <summary>
        /// Written on the grabber callback thread and read by CaptureInner, which is why every swap
        /// and every clone takes lock(this).
        /// </summary>
        private Bitmap LiveBmp { get; set; }

        /// <summary>
        /// True only while CaptureInner is waiting, so frames that arrive outside a capture are
        /// dropped rather than converted.
        /// </summary>
        private bool Capturing { get; set; }

        #endregion

        #region フィールド

        /// <summary>
        /// Set only after Connect succeeds; in debug mode GetConnected reports this value directly.
        /// </summary>
        public bool Initialized { get; private set; }

        private Size _VideoSize { get; set; }
        private int _BitCount { get; set; }

        /// <summary>
        /// Set by a failed capture and cleared by Init, Term or the next successful capture;
        /// GetConnected reports false while it is set.
        /// </summary>
        private bool IsCaptureError { get; set; }
        private bool ExposureSupport { get; set; }

        #endregion


        /// <summary>
        /// Returns false instead of throwing; the error is recorded through Err.Common and the
        /// partly built graph is torn down.
        /// </summary>
        public override bool Init()
        {
            try
            {
                // Releases any previous graph first, so calling Init again rebuilds the graph
                // instead of leaking the old one.
                Term();
                Log.Add(Name, MethodInfoLiteMixIn.Method(this, "Init").Name + " " + DeviceName, addOrder: false);

                IsCaptureError = false;

                Connect();

                Initialized = true;

                // The range is read only to learn whether exposure is supported; GetConnected
                // later relies on that flag.
                int min, max, step, def;
                CameraControlFlags flag;
                GetPropertyRange(CameraControlProperty.CameraControl_Exposure, out min, out max, out step
                    , out def, out flag, out bool support);
                ExposureSupport = support;
                return true;
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                Term();

                return false;
            }
        }

        /// <summary>
        /// Marked unsafe only because RenderStream needs the address of a local Guid.
        /// </summary>
        private unsafe void Connect()
        {
            // In debug mode no graph is built, so Graph stays null and Run and Stop return early
            // as well.
            if (IsDebug)
                return;

            ComObjectCreater.Create(() => {

                Graph = Axi.CoCreateInstance("{E436EBB3-524F-11CE-9F53-0020AF0BA770}") as IGraphBuilder;
                if (Graph == null)
                    throw new IOException("Failed to create a GraphBuilder.");

                Builder = Axi.CoCreateInstance("{BF87B6E1-8C27-11d0-B3F0-00AA003761C5}") as ICaptureGraphBuilder2;
                if (Builder == null)
                    throw new IOException("Failed to create a GraphBuilder.");

                Builder.SetFiltergraph(Graph);

                // カメラの作成
                var info = GetFilterInfo(DeviceName);

                VideoSource = Axi.CreateFilter("{860BB310-5D01-11d0-BD3B-00A0C911CE86}", info.Name, info.Index);
                if (VideoSource == null)
                    throw new IOException("Failed to create a VideoSource.");

                Graph.AddFilter(VideoSource, "VideoSource");

                // 最大解像度の設定
                var output = Axi.FindPin(VideoSource, 0, PIN_DIRECTION.PINDIR_OUTPUT);
                // The largest format the device's first output pin offers. It is used only for the
                // values left on automatic.
                var maxFormat = Axi.GetMaxFormat(output);

                if (VideoSizeAuto)
                    _VideoSize = maxFormat.VideoSize;

                if (BitCountAuto)
                    _BitCount = maxFormat.BitCount;

                // If the device rejects the requested size or depth, the code logs the failure and
                // reads back the format the pin actually uses, so _VideoSize and _BitCount always
                // describe the real output.
                try
                {
                    Axi.SetFormatSize(output, _VideoSize.Width, _VideoSize.Height, _BitCount);
                }
                catch (Exception ex)
                {
                    Log.Add(MethodInfoLiteMixIn.Method(this, "Connect"), ex.Message, addOrder: false);
                    var info2 = Axi.GetVideoInfo(output);
                    _VideoSize = new Size(info2.bmiHeader.biWidth, info2.bmiHeader.biHeight);
                    _BitCount = info2.bmiHeader.biBitCount;
                }

                // The duration of one frame is set in 100-nanosecond units, derived from FrameTime
                // in milliseconds.
                Axi.SetAvgTimePerFrame(output, (long)(10000.0 * FrameTime.TotalMilliseconds));


                VideoGrabber = Axi.CoCreateInstance("{C1F400A0-3F08-11D3-9F0B-006008039E37}") as IBaseFilter;
                if (VideoGrabber == null)
                    throw new IOException("Failed to create a VideoGrabber.");

                Graph.AddFilter(VideoGrabber, "VideoGrabber");

                // フィルタをビデオレンダラに接続するように設定する。
                var VideoGrp = VideoGrabber as ISampleGrabber;
                // Fixes the grabber's accepted media type before RenderStream, so the connection
                // between source and grabber is negotiated to this type.
                var mt = new AM_MEDIA_TYPE
                {
                    majortype = new Guid("{73646976-0000-0010-8000-00AA00389B71}"),
                    subtype = new Guid("{E436EB7D-524F-11CE-9F53-0020AF0BA770}"),
                    formattype = new Guid("{05589F80-C356-11CE-BF01-00AA0055595A}"),
                };

                // Samples are not buffered inside the grabber and streaming is not one-shot, so
                // the callback keeps receiving frames for as long as the graph runs.
                VideoGrp.SetMediaType(mt);

                // 処理されるタイミングにより結果が異なる。
                // バッファーするのか？OneShotにするのか？意味を理解し動作を確認しながら利用する
                VideoGrp.SetBufferSamples(false);
                VideoGrp.SetOneShot(false);
                // The same callback object is registered every time, and its Enable flag and
                // Notify handler are switched in Connect and Disconnect.
                VideoGrp.SetCallback(VideoGrabberCB, 1);

                VideoRenderer = Axi.CoCreateInstance("{C1F400A4-3F08-11D3-9F0B-006008039E37}") as IBaseFilter;
                if (VideoRenderer == null)
                    throw new IOException("Failed to create a VideoRenderer.");

                Graph.AddFilter(VideoRenderer, "VideoRenderer");

                Guid tmp = new Guid("{73646976-0000-0010-8000-00AA00389B71}");
                // Connects source, grabber and renderer in one chain; a failing HRESULT becomes an
                // exception that makes Init fail.
                Axi.CheckHResult(Builder.RenderStream(IntPtr.Zero, new IntPtr(&tmp), VideoSource, VideoGrabber, VideoRenderer));

                // The handler is added after the graph is connected, so notifications arrive only
                // once VideoInfoHeader is about to be set.
                VideoGrabberCB.Enable = true;
                VideoGrabberCB.Notify += new CxSampleGrabberEventHandler(VideoGrabberCB_Notify);

                // Taken after RenderStream, because only then does the grabber report the
                // connected format.
                VideoInfoHeader = Axi.GetVideoInfo(VideoGrabber as ISampleGrabber);

                CameraControl = Axi.GetInterface<IAMCameraControl>(Graph);
                    
                // The graph starts as the last step of Connect, so any earlier exception leaves it
                // stopped.
                Run();

            });
        }

        // サンプルの通知方法
        private void VideoGrabberCB_Notify(object sender, CxSampleGrabberEventArgs e)
        {
            // Skips the decode work when no capture is waiting.
            if (!Capturing)
                return;

            // この時点で処理してしまうと、フィルタグラフを関係した処理を実施した時に例外が発生してしまう。
            // メインスレッドでの処理になるかわからないので、一時的にクラス変数に格納するようにした

            lock (this)
            {
                // The new frame is assigned before the old one is disposed, so a reader holding
                // the lock never sees a disposed LiveBmp.
                var old = LiveBmp;
                LiveBmp = e.ToImage(VideoInfoHeader);
                old?.Dispose();
            }
        }

        /// <summary>
        /// Throws when Graph is missing or does not expose media control; a failing HRESULT also
        /// throws.
        /// </summary>
        private void Run()
        {
            if (IsDebug)
                return;

            var mediaControl = Graph as IMediaControl;
            if (mediaControl == null)
                throw new IOException("Failed mediaControl.");

            Axi.CheckHResult(mediaControl.Run());
        }

        private void Stop()
        {
            if (IsDebug)
                return;

            var mediaControl = Graph as IMediaControl;
            if (mediaControl == null)
                throw new IOException("Failed mediaControl.");

            Axi.CheckHResult(mediaControl.Stop());
        }

        public override bool Term()
        {
            try
            {
                Log.Add(Name, MethodInfoLiteMixIn.Method(this, "Term").Name, addOrder: false);

                Initialized = false;
                IsCaptureError = false;

                Disconnect();
                return true;
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                return false;
            }
        }

        /// <summary>
        /// Stop fails when Graph is null, for example after an earlier Term, so its exception is
        /// ignored and teardown always continues.
        /// </summary>
        private void Disconnect()
        {
            // Disconnectを呼ばれた場合は、現状Stopを間違いなく通るので、
            // 個別にスルーする

            Skin.ExceptionIgnore(Stop);

            // Disabling the callback and removing the handler first prevents new frames from
            // landing in LiveBmp while filters are released.
            VideoGrabberCB.Enable = false;
            VideoGrabberCB.Notify -= new CxSampleGrabberEventHandler(VideoGrabberCB_Notify);

            // Each interface is released only if it exists and is then set to null, so calling
            // Disconnect twice releases nothing twice.
            if (CameraControl != null)
            {
                Marshal.ReleaseComObject(CameraControl);
            }
            CameraControl = null;

            if (VideoSource != null)
            {
                Marshal.ReleaseComObject(VideoSource);
            }
            VideoSource = null;

            if (VideoGrabber != null)
            {
                Marshal.ReleaseComObject(VideoGrabber);
            }
            VideoGrabber = null;

            if (VideoRenderer != null)
            {
                Marshal.ReleaseComObject(VideoRenderer);
            }
            VideoRenderer = null;

            if (Builder != null)
            {
                Marshal.ReleaseComObject(Builder);
            }
            Builder = null;

            if (Graph != null)
            {
                Marshal.ReleaseComObject(Graph);
            }
            Graph = null;

            // Drops any frame left over from the last run, so the next Init starts with no frame.
            LiveBmp?.Dispose();
            LiveBmp = null;

            // Runs last, after all graph objects it was used to create are released.
            ComObjectCreater.Dispose();
        }

        /// <summary>
        /// Returns false rather than throwing; a failure also sets IsCaptureError, which
        /// GetConnected reports.
        /// </summary>
        protected override bool CaptureInner()
        {
            try
            {
                // Bitmaps added to list are disposed when the block exits, including when an
                // exception is thrown.
                using (var list = new DisposableManager())
                {
                    Bitmap bmp;

                    if (IsDebug)
                    {
                        bmp = list.Add(CreateDebugBmp());
                    }
                    else
                    {
                        // Clears the old frame first, so the loop below waits for a frame that
                        // arrives after this call.
                        lock (this)
                        {
                            LiveBmp?.Dispose();
                            LiveBmp = null;
                        }
                        try
                        {
                            // Opens the window in which the callback may store frames; the finally
                            // block closes it even on timeout.
                            Capturing = true;

                            var sw = Stopwatch.StartNew();
                            // Polls every millisecond. If no frame arrives within 5 seconds, a
                            // timeout exception goes to the outer catch and the method returns
                            // false.
                            while (LiveBmp == null)
                            {
                                if (sw.Elapsed > 5.Sec())
                                    throw Exceptions.Timeout();

                                TimeSpanMixIn.Sleep(1.MSec());
                            }
                        }
                        finally
                        {
                            Capturing = false;
                        }

                        // The clone is taken under the lock so the callback cannot dispose LiveBmp
                        // during the copy.
                        lock (this)
                        {
                            bmp = list.Add((Bitmap)LiveBmp.Clone());
                        }
                    }

                    // Converts the bitmap into the native image that SetImage takes ownership of.
                    SetImage(OpenCvSharp.OpenCvSharpMixIn.ToIplImageNative(bmp));
                    bmp.Dispose();

                    IsCaptureError = false;

                    return true;
                }
            }
            catch (Exception ex)
            {
                IsCaptureError = true;
                Err.Common.SetErr(ex);

                return false;
            }
        }

        #region 他

        /// <summary>
        /// デバイス名の一覧を取得
        /// </summary>
        /// <returns></returns>
        public static List<String> GetDeviceNames()
        {
            // Each filter found in this device category becomes one entry in the returned list.
            var filters = Axi.GetFilterList(new Guid("{860BB310-5D01-11d0-BD3B-00A0C911CE86}"));
            // If any device has an index of 1 or more, every name in the list gets a ":index"
            // suffix. For example, two devices named Cam become "Cam:0" and "Cam:1", so
            // GetFilterInfo can tell them apart.
            var withIndex = filters.Any(x => (x.Index >= 1));
            return filters.ToList(x => GetDeviceName(x, withIndex));
        }

        /// <summary>
        /// デバイスパスを取得
        /// </summary>
        /// <param name="deviceName">デバイス名</param>
        /// <returns>デバイスパス</returns>
        public static String GetDevicePath(String deviceName)
        {
            var info = GetFilterInfo(deviceName);

            var filters = Axi.GetFilterList(new Guid("{860BB310-5D01-11d0-BD3B-00A0C911CE86}"));
            // If no device matches both name and index, an empty CxFilterInfo is used instead of
            // null.
            info = filters.FirstOrDefault(x => (x.Name == info.Name) && (x.Index == info.Index)) ?? new CxFilterInfo();

            return info.DevicePath.Escape();
        }

        /// <summary>
        /// カメラの画像調整項目を取得
        /// </summary>
        /// <param name="property">プロパティの種類</param>
        public void GetProperty(CameraControlProperty property, out int value, out CameraControlFlags flag)
        {
            // Debug mode returns these defaults: a value of 0 and the automatic flag.
            value = 0;
            flag = CameraControlFlags.CameraControl_Flags_Auto;

            if (IsDebug)
                return;

            var value2 = 0;
            var flagInt= 0;

            // Throws when the device rejects the read, and GetConnected uses that failure as its
            // connection test.
            ComObjectCreater.Invoke(() => Axi.CheckHResult(CameraControl.Get(property, ref value2, ref flagInt)));

            value = value2;
            flag = (CameraControlFlags)flagInt;
        }

        /// <summary>
        /// カメラの画像調整項目を設定
        /// </summary>
        /// <param name="property">プロパティの種類</param>
        /// <param name="value">設定値</param>
        /// <param name="flag">フラグ(CameraControlFlags.CameraControl_Flags_Manual or CameraControlFlags.CameraControl_Flags_Auto)</param>
        public void SetProperty(CameraControlProperty property, Int32 value, CameraControlFlags flag)
        {
            if (IsDebug)
                return;

            ComObjectCreater.Invoke(() => CameraControl.Set(property, value, ((int)flag)));
        }

        /// <summary>
        /// カメラの画像調整項目の値の範囲を取得
        /// </summary>
        /// <param name="property">プロパティの種類</param>
        /// <param name="min">最小値</param>
        /// <param name="max">最大値</param>
        /// <param name="step">ステップ</param>
        /// <param name="def">デフォルト値</param>
        /// <param name="flag">フラグ(CameraControlFlags.CameraControl_Flags_Manual or CameraControlFlags.CameraControl_Flags_Auto)</param>
        public void GetPropertyRange(CameraControlProperty property, out int min, out int max, out int step, out int def, out CameraControlFlags flag, out bool support)
        {
            // If the range query fails, the outputs keep these zeros and only support becomes
            // false.
            min = 0; max = 0; step = 0; def = 0;
            flag = default(CameraControlFlags);
            support = true;

            // Debug mode reports a fixed range of -100 to 100 with step 1 and a default of 0.
            if (IsDebug)
            {
                min = -100;
                max = 100;
                step = 1;
                return;
            }

            try
            {
                var flagInt = 0;
                var min2 = 0;
                var max2 = 0;
                var step2 = 0; 
                var def2 = 0;

                ComObjectCreater.Invoke(() => Axi.CheckHResult(CameraControl.GetRange(property, ref min2, ref max2, ref step2, ref def2, ref flagInt)));

                min = min2;
                max = max2;
                step = step2;
                def = def2;
                flag = (CameraControlFlags)flagInt;
            }
            catch
            {
                // Any failure, including a missing CameraControl, counts as "property not
                // supported" instead of an error.
                support = false;
            }
        }

        /// <summary>
        /// 接続状態を取得
        /// </summary>
        /// <returns>接続状態(True/False)</returns>
        public bool GetConnected()
        {
            // In debug mode there is no graph to inspect, so the Init state is the answer.
            if (IsDebug)
                return Initialized;

            // Graph is null after Term or a failed Init, so this reports a torn-down device as
            // disconnected.
            if (!(Graph is IMediaControl))
                return false;

            // A failed last capture reports disconnected until a capture or Init succeeds.
            if (IsCaptureError)
                return false;

            // exposureが取得できるかどうかを接続のチェックに使用する
            if (ExposureSupport && !Skin.ExceptionResult(() => { GetProperty(CameraControlProperty.CameraControl_Exposure, out int v, out CameraControlFlags f); }))
                return false;

            return true;
        }

        public static List<CxFormatInfo> GetFormats(String deviceName)
        {
            // The temporary source filter is added to list, so it is released when the block exits
            // on any path.
            using (var list = new ComObjectList())
            {
                try
                {
                    var info = GetFilterInfo(deviceName);

                    var df = list.Add(Axi.CreateFilter("{860BB310-5D01-11d0-BD3B-00A0C911CE86}", info.Name, info.Index));
                    if (df == null)
                        throw new IOException("Failed to create a VideoSource.");

                    return Axi.GetFormatList(Axi.FindPin(df, 0, PIN_DIRECTION.PINDIR_OUTPUT));
                }
                catch
                {
                    // Any failure, such as an unknown device name, returns an empty list instead
                    // of throwing.
                    return new List<CxFormatInfo>();
                }
            }
        }

        /// <summary>
        /// デバイスの情報からデバイス名を取得する
        /// </summary>
        /// <param name="filterInfo">デバイスの情報</param>
        /// <param name="withIndex">番号を付けるかどうか</param>
        /// <returns>デバイス名</returns>
        private static String GetDeviceName(CxFilterInfo filterInfo, bool withIndex)
        {
            // Builds the format that GetFilterInfo parses. For example, name "Cam" with index 1
            // and withIndex true gives "Cam:1".
            var name = filterInfo.Name.Escape();
            if (withIndex)
                name += ":" + filterInfo.Index;
            return name;
        }

        /// <summary>
        /// デバイス名からデバイスの情報を取得する
        /// </summary>
        /// <param name="deviceName">デバイス名</param>
        /// <returns></returns>
        private static CxFilterInfo GetFilterInfo(String deviceName)
        {
            var info = new CxFilterInfo();
            // "Cam:1" splits into Name "Cam" and Index 1. A name with no trailing ":digit" is
            // unescaped whole and keeps the default index.
            var m = deviceName.Match("^(.*):([0-9])$");
            if (m.Success)
            {
                info.Name = m.Groups[1].Value.Unescape();
                info.Index = m.Groups[2].Value.ToInt();
            }
            else
            {
                info.Name= deviceName.Unescape();
            }
            return info;
        }

        #endregion
    }
}
