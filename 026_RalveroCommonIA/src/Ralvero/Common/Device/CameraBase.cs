using DSLab;
using Ralvero.Common.Data;
using Ralvero.Common.IA;
using OpenCvSharp;
using System;
using System.Diagnostics;
using System.Drawing;
using System.IO;


namespace Ralvero.Common.Device
{
    /// <summary>
    /// カメラ対応用の基本クラス
    /// </summary>
    public abstract class CameraBase
    {
        public string DebugFile { get; set; } = @"Debug.bmp";

        public String Name { get; set; } = "カメラ";

        public IplImage Image { get; private set; }

        public DateTime ImageDate { get; private set; }

        public bool IsDebug { get; set; }

        public bool CaptureLogEnabled { get; set; } = true;

        /// <summary>
        /// Runs once for the whole type, before any camera object is first used, so
        /// GalneLix.Initialize comes before any capture code.
        /// </summary>
        static CameraBase()
        {
            GalneLix.Initialize();
        }

        public abstract bool Init();

        public abstract bool Term();

        public virtual bool Capture()
        {
            if (CaptureLogEnabled)
                Log.Add(Name, MethodInfoLiteMixIn.Method(this, "Capture").Name, addOrder: false);

            // The base CaptureInner returns true without setting an image, so subclasses must
            // override it to deliver frames.
            return CaptureInner();
        }

        /// <summary>
        /// キャプチャ処理本体
        /// 戻り値：True/False
        /// </summary>
        protected virtual bool CaptureInner()
        {
            return true;
        }

        /// <summary>
        /// 画像を設定
        /// </summary>
        /// <param name="image">画像データ</param>
        protected void SetImage(IplImage image)
        {
            // 古い方を開放
            Image?.Dispose();
            // Image owns the frame, so the previous one is disposed before it is replaced.
            Image = null;

            // 引数を条件に依らず設定
            Image = image;

            // Passing null clears Image but leaves ImageDate at the time of the last real frame.
            if (image != null)
                // イメージの日付を設定
                ImageDate = DateTime.Now;
        }
        
        protected Bitmap CreateDebugBmp()
        {
            // A bitmap file at DebugFile takes priority over the generated blue 800x600 image.
            if (File.Exists(DebugFile))
                return new Bitmap(DebugFile);

            var bmp = new Bitmap(800, 600);
            using (var g = Graphics.FromImage(bmp))
            {
                g.FillRectangle(Brushes.Blue, bmp.GetRect());
                return bmp;
            }
        }
    }
}
