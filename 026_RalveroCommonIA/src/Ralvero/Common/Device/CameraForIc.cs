/*
 * Runs an imaging control on its own thread with a message loop, and every device call is
 * marshalled onto that thread through Ic.Invoke. The constructor starts the thread and blocks
 * until the loop is idle. Init loads the saved device state and starts live video. Each capture
 * snaps one image and copies it into SetImage. Term stops video, disposes the control and ends the
 * loop, so it must come last.
 */
using Ralvero.Common.Data;
using TIS.Imaging;
using System;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;

namespace Ralvero.Common.Device
{
    public class CameraForIc : CameraBase
    {
        /// <summary>
        /// Hosts the thread that owns Ic and runs its message loop.
        /// </summary>
        private AsyncWork CtlWork { get; } = new AsyncWork();

        private ICImagingControl Ic { get; } = new ICImagingControl();

        public String DeviceSetting { get; set; } = "";

        /// <summary>
        /// Does not return until the message loop on the worker thread has gone idle, so Invoke
        /// calls made afterwards have a running loop to dispatch to.
        /// </summary>
        public CameraForIc()
        {
            var isIdle = false;

            CtlWork.Start(() =>
            {
                Thread.CurrentThread.Name = "ArgoCamera.CtlWork";
                // Reading Handle creates the control's window handle on this thread; Invoke needs
                // that handle and dispatches to the thread that created it.
                var x = Ic.Handle; // Icで1度でもハンドルを取得している条件が必要

                // ヘッドレスループにおけるIC初期化待ち用
                Application.Idle += (_, __) => isIdle = true;

                // Blocks the worker thread until Term calls Application.ExitThread.
                Application.Run();
            });

            // Spins until the Idle handler has fired on the worker thread.
            while (!isIdle)
            {
                Thread.Sleep(1);
            }
        }

        /// <summary>
        /// 初期化処理
        ///  戻り値：True/False
        ///  例外無
        /// </summary>
        public override bool Init()
        {
            try
            {
                Log.Add(Name, "Init", addOrder: false);

                // In debug mode the device is never touched, and captures use CreateDebugBmp.
                if (IsDebug)
                    return true;

                Ic.Invoke(new Action(() =>
                {
                    // A device state that fails to load becomes an exception here, and the outer
                    // catch turns it into a false return.
                    CamExsist().IfFalseThenException();

                    Ic.BeginInit();
                    // Live display stays off, so live video feeds only the image buffers that
                    // MemorySnapImage reads.
                    Ic.LiveDisplay = false;
                    Ic.EndInit();

                    if (!Ic.LiveVideoRunning)
                        Ic.LiveStart();
                }));

                return true;
            }
            catch (Exception ex_UnUsed)
            {
                Err.Common.SetErr(ex_UnUsed);
                return false;
            }
        }

        /// <summary>
        /// 終了処理
        ///  戻り値：True/False
        ///  例外無
        /// </summary>
        public override bool Term()
        {
            // Logging, stopping and disposal all run on the control's own thread before its
            // message loop is ended.
            Ic.Invoke(new Action(() =>
            {
                Log.Add(Name, "Term", addOrder: false);

                if (Ic.LiveVideoRunning)
                    Ic.LiveStop();

                Ic.Dispose();

                Application.ExitThread();
            }));

            return true;
        }

        /// <summary>
        /// カメラの存在チェック
        /// </summary>
        /// <returns>True:存在/False:存在しない（異常）</returns>
        /// <remarks>
        /// カメラ設定の内容を元にカメラデバイスを読み込む
        /// </remarks>
        private bool CamExsist()
        {
            try
            {
                // Loads the saved device state from DeviceSetting, and any failure is recorded and
                // returned as false.
                Ic.Invoke(new Action(() => Ic.LoadDeviceState(DeviceSetting, true)));
                return true;
            }
            catch (Exception ex_UnUsed)
            {
                Err.Common.SetErr(ex_UnUsed);
                return false;
            }
        }

        /// <summary>
        /// 画像のキャプチャ
        /// 戻り値：True/False
        /// </summary>
        protected override bool CaptureInner()
        {
            try
            {
                Bitmap bmp = null;
                if (IsDebug)
                    bmp = CreateDebugBmp();
                else
                    Ic.Invoke(new Action(() =>
                    {
                        // Snaps one frame into memory, then clones it so the bitmap outlives the
                        // control's buffer.
                        Ic.MemorySnapImage();
                        bmp = (Bitmap)Ic.ImageActiveBuffer.Bitmap.Clone();
                    }));

                SetImage(OpenCvSharp.OpenCvSharpMixIn.ToIplImageNative(bmp));
                bmp.Dispose();

                return true;
            }
            catch (Exception ex_UnUsed)
            {
                Err.Common.SetErr(ex_UnUsed);
                return false;
            }
        }

        #region 個別

        /// <summary>
        /// カメラの設定内容を編集する
        /// </summary>
        /// <param name="deviceSetting">カメラの設定内容</param>
        public static String EditDeviceSetting(String deviceSetting)
        {
            // A separate short-lived control is used, so editing does not touch any running
            // camera.
            var Ic = new ICImagingControl();
            // An existing setting is applied first only when it is not blank and a device is
            // present; a setting that fails to load is ignored and the dialog opens from the
            // control's current state.
            if (!deviceSetting.IsNullOrWhiteSpace() && (Ic.Devices.Length != 0))
                Skin.ExceptionIgnore(() => Ic.LoadDeviceState(deviceSetting, true));

            // The state string is read after the dialog closes, and the caller stores it, for
            // example in DeviceSetting.
            Ic.ShowDeviceSettingsDialog();
            var state = Ic.DeviceState;
            Ic.Dispose();
            return state;
        }
        #endregion
    }
}
