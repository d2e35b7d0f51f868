/*
 * Puts text onto a copy of an image, either with the OpenCV Hershey font or with System.Drawing.
 * The config stores the positions, text, colors, size and back color as tags, each fixed or taken
 * from other tasks by key, along with offsets, thickness and alignment, and reads and writes them
 * with a default per entry. At run time the task fetches each tag's values per key, makes sure
 * every key appears in every dictionary, builds parallel lists in key order, and picks a rendering
 * path based on IsDotNetRendering. Overloads that take a single color expand it into one color per
 * text before calling the list-based versions.
 */
using System;
using System.ComponentModel;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using OpenCvSharp;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace Ralvero.Common.IA
{
    /// <summary>
    /// テキスト描画タスククラス
    /// /// 設定クラス
    /// </summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IATextDrawTaskConfig : IADrawTaskConfigBase
    {
        /// <summary>
        /// X and Y are tags, so each can hold a fixed value or values per key from other tasks;
        /// both are read with a default of 100.
        /// </summary>
        public IAIntTag X { get; set; }         //テキスト位置X中心座標
        public IAIntTag Y { get; set; }         //テキスト位置Y中心座標
        public int OffsetX { get; set; }        //テキスト位置XのOffset
        public int OffsetY { get; set; }        //テキスト位置YのOffset
        public IAStringTag Text { get; set; }   //テキスト本文
        public IAColorTag Color { get; set; } //テキスト色
        /// <summary>
        /// The OpenCV path uses this as the stroke thickness, while the .NET path only checks
        /// whether it is 2 or more to choose a bold font.
        /// </summary>
        public int Thickness { get; set; } //線幅
        /// <summary>
        /// In the OpenCV path this is the font scale on both axes; in the .NET path the font size
        /// is Size × 25, so 1.0 gives 25 and 0.5 gives 12.5.
        /// </summary>
        public IADoubleTag Size { get; set; }       //テキスト Size (1.0で通常サイズ)

        // 以下は.Net RUnTimeを使って描画する場合の設定
        /// <summary>
        /// trueなら.Net RUnTimeを使って描画する
        /// </summary>
        public bool IsDotNetRendering { get; set; }
        /// <summary>
        /// 文字背景塗りつぶし色
        /// </summary>
        public IAColorTag BackColor { get; set; } 
        /// <summary>
        /// 詳細はDrawStringリファレンス参照
        /// </summary>
        public StringAlignment Alignment { get; set; }
        /// <summary>
        /// 詳細はDrawStringリファレンス参照
        /// </summary>
        public StringAlignment LineAlignment { get; set; }

        /// <summary>
        /// ロード
        /// </summary>
        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not()) { return false; }

            // Each entry falls back to its default when absent; the Near and Far alignment
            // defaults are the only values the OpenCV path accepts.
            X = ini.GetValue("X", new IAIntTag(100));
            Y = ini.GetValue("Y", new IAIntTag(100));
            OffsetX = ini.GetValue("OffsetX", 0);
            OffsetY = ini.GetValue("OffsetY", 0);
            Text = ini.GetValue("Text", new IAStringTag(""));
            Color = ini.GetValue("Color", new IAColorTag(0));
            Thickness = ini.GetValue("Thickness", 1);
            Size = ini.GetValue("Size", new IADoubleTag(1));
            IsDotNetRendering = ini.GetValue("IsDotNetRendering", false);
            // The default back color is default(Color), which the .NET renderer treats as having
            // no background and draws plain text.
            BackColor = ini.GetValue("BackColor", new IAColorTag(default(System.Drawing.Color)));
            Alignment = ini.GetValue("Alignment", StringAlignment.Near);
            LineAlignment = ini.GetValue("LineAlignment", StringAlignment.Far);
            return true;
        }

        /// <summary>
        /// 保存
        /// </summary>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not()) { return false; }

            // These entry names must match those in ReadInner, or saved values will not load back.
            ini.SetValue("X", X);
            ini.SetValue("Y", Y);
            ini.SetValue("OffsetX", OffsetX);
            ini.SetValue("OffsetY", OffsetY);
            ini.SetValue("Text", Text);
            ini.SetValue("Color", Color);
            ini.SetValue("Thickness", Thickness);
            ini.SetValue("Size", Size);
            ini.SetValue("IsDotNetRendering", IsDotNetRendering);
            ini.SetValue("BackColor", BackColor);
            ini.SetValue("Alignment", Alignment);
            ini.SetValue("LineAlignment", LineAlignment);
            return true;
        }

        /// <summary>
        /// 値の妥当性を検証する
        /// (間違っていたら、例外を起こす)
        /// </summary>
        public override void Validate()
        {
            //何もしない
        }

        /// <summary>
        /// タスクインスタンス生成
        /// </summary>
        public override IATaskBase CreateTask()
        {
            return new IATextDrawTask();
        }

        /// <summary>
        /// 使用するタスクキーリスト
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                var retV = base.UsedTaskKeys;
                retV.AddRange(UsedImageTaskKeys);
                // Each tag adds its source tasks only when its key is non-empty; Size is included,
                // while the offsets and thickness are plain ints and add nothing.
                if (X.Key.Any()) { retV.AddRange(X.TaskKeys); }
                if (Y.Key.Any()) { retV.AddRange(Y.TaskKeys); }
                if (Text.Key.Any()) { retV.AddRange(Text.TaskKeys); }
                if (Color.Key.Any()) { retV.AddRange(Color.TaskKeys); }
                if (Size.Key.Any()) { retV.AddRange(Size.TaskKeys); }
                if (BackColor.Key.Any()) { retV.AddRange(BackColor.TaskKeys); }

                return retV;
            }
        }


        /// <summary>
        /// 名称(一覧表に表示する)
        /// </summary>
        [Browsable(false)]
        public override string Name
        {
            // The display name is entry 1 of the "IATextDrawTask" resource section.
            get { return ResStr(1); }
        }

        private static string ResStr(int no)
        {
            return Program.ResStr.Get("IATextDrawTask", no);
        }

        /// <summary>
        /// カテゴリー
        /// </summary>
        public override IATaskCategory Category
        {
            get { return IATaskCategory.ImageDraw; }
        }
    }

    /// <summary>
    /// テキスト描画タスククラス
    /// /// タスククラス
    /// </summary>
    public class IATextDrawTask : IADrawTaskBase
    {
        /// <summary>
        /// 動作
        /// </summary>
        protected override void ActionInner(IADrawTaskConfigBase configBase, IATaskResult taskResult, IplImage srcImg)
        {
            var config = configBase as IATextDrawTaskConfig;

            using (var dm = new DisposableManager())
            {
                //各パラメータ取得
                var xs = GetObjects(config.X);
                // Size is read as one value while the other tags are dictionaries keyed per
                // result, so a single size applies to every text.
                var ys = GetObjects(config.Y);
                var texts = GetObjects(config.Text);
                var colors = GetObjects(config.Color);
                var size = GetObject(config.Size);
                var backColors = GetObjects(config.BackColor);

                //キー統一
                var keys = xs.Keys.ToList(); keys.AddRange(ys.Keys); keys.AddRange(texts.Keys); keys.AddRange(colors.Keys); keys.AddRange(backColors.Keys);
                keys = keys.RemoveOverlap();
                foreach (var v in keys)
                {
                    // A dictionary that lacks a key gets its first value. For example, if xs has
                    // keys A and B and texts holds only "OK", both A and B draw "OK". This relies
                    // on every dictionary having at least one entry.
                    if (xs.ContainsKey(v).Not()) { xs.Add(v, xs.First().Value); }
                    if (ys.ContainsKey(v).Not()) { ys.Add(v, ys.First().Value); }
                    if (texts.ContainsKey(v).Not()) { texts.Add(v, texts.First().Value); }
                    if (colors.ContainsKey(v).Not()) { colors.Add(v, colors.First().Value); }
                    if (backColors.ContainsKey(v).Not()) { backColors.Add(v, backColors.First().Value); }
                }

                //Action呼出し
                var _texts = new List<String>();
                var _points = new List<Point>();
                var _colors = new List<Color>();
                var _backColors = new List<Color>();
                foreach (var v in keys)
                {
                    _texts.Add(texts[v]);
                    _points.Add(new Point(xs[v], ys[v]));
                    _colors.Add(colors[v]);
                    _backColors.Add(backColors[v]);
                }
                // One offset is shared by every text and added to each position in the renderers.
                var offset = new Point(config.OffsetX, config.OffsetY);
                IplImage dstImg;
                if (config.IsDotNetRendering)
                {
                    using (var stringFormat = new StringFormat())
                    {
                        stringFormat.Alignment = config.Alignment;
                        stringFormat.LineAlignment = config.LineAlignment;
                        // Thickness only picks the weight here: 1 gives a regular font and 2 or
                        // more gives bold.
                        dstImg = ActionForDotNetRendering(srcImg, _texts, _points, _colors, size, config.Thickness >= 2, offset, _backColors, stringFormat);
                    }
                }
                else
                {
                    // The OpenCV path places text with its origin at the bottom-left of the
                    // string, which matches only Near horizontal and Far vertical alignment, so
                    // any other setting raises an exception.
                    if (config.Alignment != StringAlignment.Near) { throw new Exception("config.Alignment != StringAlignment.Near"); }
                    if (config.LineAlignment != StringAlignment.Far) { throw new Exception("config.LineAlignment != StringAlignment.Far"); }
                    dstImg = Action(srcImg, _texts, _points, _colors, size, config.Thickness, offset);
                }
                // The result image is stored under an empty name, as in the other draw tasks.
                taskResult.Images.Add("", dstImg);
            }
        }

        public static IplImage Action(IplImage srcImg, IList<string> texts, IList<Point> points, System.Drawing.Color color, double size, int thickness, Point offset)
        {
            // texts.Count.Times repeats the single color once per text, so the list-based overload
            // gets one color per text.
            var colors = texts.Count.Times(_ => color).ToList();
            return Action(srcImg, texts, points, colors, size, thickness, offset);
        }

        public static IplImage Action(IplImage srcImg, IList<string> texts, IList<Point> points, IList<System.Drawing.Color> colors, double size, int thickness, Point offset)
        {
            // A new image with the same size, depth and channels receives a copy of the source, so
            // drawing never changes srcImg.
            var retV = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
            srcImg.Copy(retV);

            // Size is used as both the horizontal and the vertical scale, with zero shear and the
            // given stroke thickness.
            using (var font = new CvFont(FontFace.HersheySimplex, size, size, 0, thickness))
            {
                foreach (var v in texts.Zip(points, colors))
                {
                    var text = v.Item1;
                    var point = v.Item2;
                    var color = v.Item3;
                    // Each text is drawn at its point shifted by the shared offset, in its own
                    // color converted to a CvScalar.
                    retV.PutText(text, new CvPoint(point.X + offset.X, point.Y + offset.Y), font, color.ToCvColor());
                }

                return retV;
            }
        }

        public static IplImage ActionForDotNetRendering(IplImage srcImg, IList<string> texts, IList<Point> points, System.Drawing.Color foreColor, double size = 1, bool bold = false, Point offset = default(Point), System.Drawing.Color backColor = default(System.Drawing.Color), StringFormat stringFormat = null)
        {
            // The single fore and back colors are each expanded to one entry per text before
            // calling the list overload.
            var colors = texts.Count.Times(_ => foreColor).ToList();
            var backColors = texts.Count.Times(_ => backColor).ToList();
            return ActionForDotNetRendering(srcImg, texts, points, colors, size, bold, offset, backColors, stringFormat);
        }

        public static IplImage ActionForDotNetRendering(IplImage srcImg, IList<string> texts, IList<Point> points, IList<System.Drawing.Color> foreColors, double size = 1, bool bold = false, Point offset = default(Point), IList<System.Drawing.Color> backColors = null, StringFormat stringFormat = null)
        {
            // The image becomes a Bitmap, the text is drawn on it, and a new IplImage is made from
            // it, so srcImg is unchanged and the temporary bitmap is disposed.
            using (var bmp = srcImg.ToBitmap())
            {
                ActionForDotNetRendering(bmp, texts, points, foreColors, size, bold, offset, backColors, stringFormat);
                return bmp.ToIplImage();
            }
        }
        internal static void ActionForDotNetRendering(System.Drawing.Bitmap bmp, IList<string> texts, IList<Point> points, System.Drawing.Color foreColor, double size = 1, bool bold = false, Point offset = default(Point), System.Drawing.Color backColor = default(System.Drawing.Color), StringFormat stringFormat = null)
        {
            // This is the Bitmap counterpart of the single-color overload above; it draws directly
            // on the given bitmap and returns nothing.
            var colors = texts.Count.Times(_ => foreColor).ToList();
            var backColors = texts.Count.Times(_ => backColor).ToList();
            ActionForDotNetRendering(bmp, texts, points, colors, size, bold, offset, backColors, stringFormat);
        }
        internal static void ActionForDotNetRendering(System.Drawing.Bitmap bmp, IList<string> texts, IList<Point> points, IList<System.Drawing.Color> foreColors, double size = 1, bool bold = false, Point offset = default(Point), IList<System.Drawing.Color> backColors = null, StringFormat stringFormat = null)
        {
            // The font uses ResString.FixFontName at size × 25, and is bold only when the caller
            // asks for it.
            var style = bold ? FontStyle.Bold : FontStyle.Regular;
            using (var graph = System.Drawing.Graphics.FromImage(bmp))
            using (var font = new Font(ResString.FixFontName, (float)size * 25, style))
            {
                // Without a format, Near/Far alignment is used, matching the OpenCV path's
                // bottom-left text origin.
                if (stringFormat == null)
                {
                    stringFormat = new StringFormat();
                    stringFormat.Alignment = StringAlignment.Near;
                    stringFormat.LineAlignment = StringAlignment.Far;
                }

                // A null back color list is replaced with default colors, so every text is drawn
                // without a background.
                if (backColors == null) { backColors = texts.Count.Times(_ => default(Color)).ToList(); }
                foreach (var v in texts.Zip(points, foreColors, backColors))
                {
                    var text = v.Item1;
                    // The offset is applied to each point through GetOffset before it is turned
                    // into a PointF for GDI+.
                    var point = v.Item2.GetOffset(offset).ToPointF();
                    var foreColor = v.Item3;
                    var backColor = v.Item4;
                    using (var foreBrush = new SolidBrush(foreColor))
                    using (var backBrush = new SolidBrush(backColor))
                    {
                        // Only an exact match with default(Color) counts as no background;
                        // Color.Transparent is not equal to default(Color), so it takes the
                        // FillString branch.
                        if (backColor == default(Color))
                        {
                            graph.DrawString(text, font, foreBrush, point, stringFormat);
                        }
                        else
                        {
                            // Any other back color sends both the back brush and the fore brush to
                            // FillString.
                            graph.FillString(text, font, backBrush, foreBrush, point, stringFormat);
                        }
                    }
                }
            }
        }
    }
}
