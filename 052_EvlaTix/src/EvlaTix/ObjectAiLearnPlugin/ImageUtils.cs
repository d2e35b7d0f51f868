/*
 * Reads JPEG bytes with System.Drawing to get their size, scale them into small JPEG thumbnails,
 * or turn them into Bitmaps. It also samples evenly spaced frames from a video file with
 * OpenCvSharp. Each sampled frame is encoded as JPEG and passed to a caller callback, which can
 * end the sampling early by returning false.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using Ralvero.Common.Data;
using EvlaTix.ViewerPluginBase;
using OpenCvSharp.CPlusPlus;
using static OpenCvSharp.OpenCvSharpMixIn;

namespace EvlaTix.ObjectAiLearnPlugin
{
    internal static class ImageUtils
    {
        /// <summary>
        /// Bounding box for thumbnails: neither side of a result exceeds this many pixels.
        /// </summary>
        public static int ThumbnailSize => 64;

        public static Size GetImageSizeFromJpegBytes(this byte[] jpgBytes)
        {
            using (var ms = new MemoryStream(jpgBytes))
            using (var img = Image.FromStream(ms))
                return new Size(img.Width, img.Height);
        }

        /// <summary>
        /// <para>5.2. 学習ボックス一覧</para>
        /// <para>5.2.1. 仕様</para>
        /// <para>5.2.1.4. 学習ボックスサムネイルについて</para>
        /// </summary>
        /// <param name="jpgBytes">キャプチャー静止画データ(JPEGフォーマット)</param>
        public static byte[] GetThumbFromJpegBytesKeepAspect(this byte[] jpgBytes)
        {
            // JPEG ⇒ Bitmap
            using (var ms = new MemoryStream(jpgBytes))
            using (var img = Image.FromStream(ms))
            {
                int orgWidth = img.Width;
                int orgHeight = img.Height;
                // Example: 640x480 gives min(64/640, 64/480) = 0.1, so 64x48. A 100x20 image gives
                // min(0.64, 3.2) = 0.64, so 64x12, which keeps the aspect ratio.
                double ratio = Math.Min((double)ThumbnailSize / orgWidth, (double)ThumbnailSize / orgHeight); // 縦、横で小さくなる方の倍率を採用
                // Truncation to int is kept at least 1 pixel, so a very thin image still gives a
                // side the Bitmap constructor takes.
                int resizedWidth = Math.Max(1, (int)(orgWidth * ratio));
                int resizedHeight = Math.Max(1, (int)(orgHeight * ratio));
                using Bitmap resizedBmp = new Bitmap(resizedWidth, resizedHeight); // 出力画像の枠を作る
                // リサイズして縮小画像を一旦メモリへ
                using (Graphics g = Graphics.FromImage(resizedBmp))
                {
                    // These high-quality settings reduce aliasing when a large capture is shrunk
                    // to a few dozen pixels.
                    g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
                    g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;
                    g.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighQuality;
                    g.DrawImage(img, 0, 0, resizedWidth, resizedHeight);
                }

                // Bitmap ⇒ JPEG
                using (var msr = new MemoryStream())
                {
                    resizedBmp.Save(msr, ImageFormat.Jpeg);
                    return msr.ToArray();
                }
            }
        }

        /// <summary>
        /// 5.2.2. ビデオの登録
        /// </summary>
        /// <param name="mp4File">選択された動画ファイル</param>
        /// <param name="getNum">動画から静止画を取得する数。これから静止画を取得する動画上の位置を算出する。</param>
        /// <param name="getFunc">当メソッドが引数getNumで取得する指定枚数分を取得し終わる前に、終了しなければならなくなった場合、falseを返すように設定しているので、それに従う。つまり、falseの時、当メソッドをすぐ抜けて、それ以上の静止画の取得は行わない。→IC41.1.10.対応:3. 登録時の画像の取得枚数をプロパティファイルから取得できるように修正する。</param>
        /// <exception cref="PluginException"></exception>
        public static void Mp4ToJpegs(FileInfo mp4File, int getNum, Func<(int Index, int FrameIndex, double SecMid, byte[] JpegBytes, Size ImageSize), bool> getFunc)
        {
            using VideoCapture cap = new(mp4File.FullName);
            using Mat mat = new();

            // A file that cannot be opened and a video that reports no frames are passed to
            // Program.ThrowException with resource messages 1 and 2.
            if (!cap.IsOpened())
                Program.ThrowException(ResStr(1));
            var frmCnt = cap.FrameCount;
            if (frmCnt <= 0)
                Program.ThrowException(ResStr(2));

            // Fps is floored at 1 so the seconds calculation below never divides by zero or a
            // negative rate.
            var fps = (cap.Fps, 1d).Max();
            // Example: 300 frames with getNum 10 gives delta 30, so frames 0, 30, …, 270 are
            // sampled. If getNum exceeds the frame count, rounding can repeat a frame number.
            var delta = frmCnt.ToDbl() / getNum;
            foreach (var i in getNum.Times())
            {
                // Rounding can reach frmCnt, so the value is clamped to the last valid frame
                // index.
                var no = (i * delta).Round(0).ToInt().ToBetween(0, frmCnt - 1);
                var secMid = no.ToDbl() / fps;
                // The capture seeks to the frame before reading, so each read returns the chosen
                // frame rather than the next one in sequence.
                cap.PosFrames = no;
                cap.Read(mat);
                // Unreadable frames are skipped without a callback, so the Index values the caller
                // sees can have gaps.
                if (mat.Empty())
                    continue;
                using var ipl = mat.ToIplImage(true); // 5.2.1.3. 学習ボックス画像の縦横比及びサイズ⇒ 学習ボックスを登録する際に取り込んだ画像を使用する場合は変形等などを行わず、取り込んだデータそのものの画像で登録を行う。
                using var ms = new MemoryStream();
                ipl.ToStream(ms, ".jpg");
                if (!getFunc((i, no, secMid, ms.ToArray(), ipl.Size.ToSize())))
                    break;
            }
        }

        /// <summary>
        /// The Bitmap copy keeps the result usable after the stream and the decoded image are
        /// disposed.
        /// </summary>
        public static Bitmap BytesToBitmap(byte[] jpeg)
        {
            using (var ms = new MemoryStream(jpeg))
            using (var img = Image.FromStream(ms))
                return new Bitmap(img);
        }

        #region Local
        /// <summary>
        /// Looks up message text by this class's name and a message number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ImageUtils), no);
        #endregion
    }
}
