/*
 * Stores the measured rows of one profiler head, keeps the running minimum and maximum over all
 * non-NaN values, and turns the rows into a single-channel IplImage. The owning profiler sizes the
 * rows with ResizeValues and fills them by index with SetValues, possibly from several threads.
 * Callers then build an image, either scaled to 8 or 16 bits between given bounds or as raw 32-bit
 * floats. Clear resets rows, range and image for a new scan. In debug mode, or with no profiler,
 * an existing image file on disk replaces the measured data.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;
using System.Collections.ObjectModel;
using System.IO;

namespace Ralvero.Common.Device
{
    /// <summary>
    /// プロファイラのあたま(プロファイラが複数頭の場合はそれだけある)
    /// </summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class ProfilerHead
    {
        public int No { get; }

        /// <summary>
        /// プロフィーラのインスタンス
        /// </summary>
        private ProfilerBase Profiler { get; }

        /// <summary>
        /// 使いますかフラグ
        /// </summary>
        public bool Use { get; set; }

        /// <summary>
        /// 測定値
        /// </summary>
        private List<ReadOnlyCollection<float>> _Values { get; }

        /// <summary>
        /// NaN until a row with at least one real value arrives; after that it only widens until
        /// Clear.
        /// </summary>
        public float ValueMin { get; private set; }

        public float ValueMax { get; private set; }

        private IplImage _Img { get; set; }

        public IplImage Img
        {
            get
            {
                return _Img;
            }
            private set
            {
                // The previous image goes to DisposeAfter, whose callback clears the backing
                // field, before the new one is stored.
                if (_Img != null)
                {
                    _Img.DisposeAfter(() =>
                    {
                        IplImage ret = null;
                        _Img = null;
                        return ret;
                    });
                }

                _Img = value;
            }
        }

        /// <summary>
        /// デバッグ用ファイルを読み込むときのパス
        /// </summary>
        public string ImgFilePathForDebug { get; set; }

        /// <summary>
        /// 測定値
        /// </summary>
        public ReadOnlyCollection<ReadOnlyCollection<float>> Values
        {
            get
            {
                return _Values.AsReadOnly();
            }
        }

        /// <summary>
        /// データ数
        /// </summary>
        public int ValuesCount
        {
            get
            {
                return _Values.Count;
            }
        }

        public ProfilerHead(int no, ProfilerBase profiler = null)
        {
            No = no;
            Profiler = profiler;
            Use = true;

            _Values = new List<ReadOnlyCollection<float>>();
            ValueMin = float.NaN;
            ValueMax = float.NaN;
            Img = null;
            // Default debug file is named by head number, e.g. ProfilerDebug1.bin for head 1,
            // resolved against the working directory.
            ImgFilePathForDebug = string.Format(@"ProfilerDebug{0}.bin", no);

            // 初期化
            Clear();
        }

        internal void Clear()
        {
            _Values.Clear();
            ValueMin = float.NaN;
            ValueMax = float.NaN;
            Img = null;
        }

        internal void ResizeValues(int count)
        {
            _Values.Resize(count);
        }

        internal void SetValues(int index, List<float> values)
        {
            // Row min/max ignore NaN; a row of only NaN leaves both NaN and the head's range
            // unchanged.
            float min = float.NaN;
            float max = float.NaN;
            foreach (var x in values.Where(x => !x.IsNaN()))
            {
                if (min.IsNaN())
                {
                    min = x;
                }
                min = min.ToUnder(x);

                if (max.IsNaN())
                {
                    max = x;
                }
                max = max.ToOver(x);
            }
            // Locked because the profiler calls SetValues for different rows in parallel and all
            // of them update the same range.
            lock (this)
            {
                if (min.IsValue())
                {
                    if (ValueMin.IsNaN())
                    {
                        ValueMin = min;
                    }
                    ValueMin = ValueMin.ToUnder(min);
                }

                if (max.IsValue())
                {
                    if (ValueMax.IsNaN())
                    {
                        ValueMax = max;
                    }
                    ValueMax = ValueMax.ToOver(max);
                }
            }

            // 値を設定する
            _Values[index] = values.AsReadOnly();
        }

        public void CreateImg(float minValue, float maxValue, BitDepth depth = BitDepth.U8)
        {
            Log.Add(Profiler?.Name ?? nameof(ProfilerHead), "CreateImg");

            // Only 8- and 16-bit unsigned output is accepted here; float images come from
            // CreateImg(int).
            if (!depth.EqualsAny(BitDepth.U8, BitDepth.U16))
            {
                throw Exceptions.ArgumentInvalid("depth");
            }

            // The old image is released first, so an unused head or missing data ends with Img
            // null.
            Img = null;
            if (!Use) return;

            // The debug file must already have the requested depth; no scaling is applied to it.
            if (IsDebug && ImgFilePathForDebug.Any() && File.Exists(ImgFilePathForDebug))
            {
                Img = ReadImgFile(ImgFilePathForDebug);
                if (Img.Depth != depth)
                {
                    throw Exceptions.Base($"Profiler.CreateImg  Debug File Depth Error");
                }

                return;
            }

            if (Values.IsNullOrEmpty()) return;

            // 値を画像に変換する
            float max = 255;
            if (depth == BitDepth.U16)
            {
                max = 65535;
            }
            var pixels = new List<Byte>();
            foreach (var x in Values.Flat())
            {
                var value = x.IsNaN() ? minValue : x;
                // Linear scaling to the full range, then clamped. Example: bounds 0 and 10 at U8:
                // a value of 2.5 gives 63.75, stored as 63; NaN counts as minValue and becomes 0.
                value = (value - minValue) / (maxValue - minValue) * max;
                value = value.ToBetween(0, max);
                if (depth == BitDepth.U8)
                {
                    pixels.Add((Byte)(value));
                }
                if (depth == BitDepth.U16)
                {
                    // Two bytes per pixel in BitConverter's machine byte order.
                    pixels.AddRange(BitConverter.GetBytes((UInt16)(value)));
                }
            }

            // 画像インスタンスを作成し、データを格納する
            Img = Cv.CreateImage(new CvSize(Values[0].Count, Values.Count), depth, 1);
            unsafe
            {
                var ptr = Img.ImageDataPtr;
                // If the byte count does not match the image rows exactly, the image is dropped and
                // Img stays null instead of copying a partial buffer.
                var rowBytes = Values[0].Count * (depth == BitDepth.U16 ? 2 : 1);
                if (rowBytes * Values.Count != pixels.Count || Img.WidthStep < rowBytes)
                {
                    Img.Dispose();
                    Img = null;
                    return;
                }
                var array = pixels.ToArray();
                for (int row = 0; row < Values.Count; row++)
                {
                    // Copied row by row because WidthStep may include padding beyond the pixel
                    // bytes.
                    System.Runtime.InteropServices.Marshal.Copy(array, row * rowBytes, IntPtr.Add(new IntPtr(ptr), row * Img.WidthStep), rowBytes);
                }
            }
        }

        public void CreateImg()
        {
            // Builds a float image of all rows.
            CreateImg(0);
        }

        /// <summary>
        /// 始め方をスキップして画像を作成する
        /// 画像を作り直したいときに使用する
        /// </summary>
        /// <param name="skipCount"></param>
        public void CreateImg(int skipCount)
        {
            Log.Add(Profiler?.Name ?? nameof(ProfilerHead), $"CreateImg skipCount={skipCount}");

            Img = null;
            if (!Use) return;

            if (IsDebug && ImgFilePathForDebug.Any() && File.Exists(ImgFilePathForDebug))
            {
                Img = ReadImgFile(ImgFilePathForDebug);
                // In this variant the debug file must be 32-bit float.
                if (Img.Depth != BitDepth.F32)
                {
                    throw Exceptions.Base($"Profiler.CreateImg  Debug File Depth Error");
                }

                return;
            }

            if (Values.IsNullOrEmpty()) return;
            // Skipping as many rows as exist, or more, leaves Img null.
            if (Values.Count <= skipCount) return;
            // Values stay raw floats, NaN included, with no scaling.
            var values = Values.Skip(skipCount).Flat().ToArray();

            // 画像インスタンスを作成し、データを格納する
            {
                Img = Cv.CreateImage(new CvSize(Values[0].Count, Values.Count - skipCount), BitDepth.F32, 1);
                unsafe
                {
                    var ptr = Img.ImageDataPtr;
                    // The copy is one block, so it only goes ahead when the image has no row
                    // padding and every row matches the first row's length. Example: 400 values
                    // per row, 1000 rows, skip 10 gives 396000 floats, 1584000 bytes.
                    if (Img.ImageSize != values.Length * 4)
                    {
                        Img.Dispose();
                        Img = null;
                        return;
                    }
                    System.Runtime.InteropServices.Marshal.Copy(values, 0, new IntPtr(ptr), values.Length);
                }
            }
        }

        /// <summary>
        /// デバッグファイルを使用する時はTrue
        /// </summary>
        private bool IsDebug
        {
            get
            {
                // A head made without a profiler always behaves as debug.
                if (Profiler == null)
                {
                    return true;
                }

                return Profiler.IsDebug;
            }
        }

        private IplImage ReadImgFile(string filePath)
        {
            // Files whose path maps to a known image format are loaded through Bitmap; anything
            // else goes to LoadBinaly.
            if (ImageFormatMixIn.FromPath(filePath) != null)
            {
                using (var bitmap = new System.Drawing.Bitmap(filePath))
                {
                    return bitmap.ToIplImage();
                }
            }
            else
            {
                return OpenCvSharpMixIn.LoadBinaly(filePath);
            }
        }
    }
}
