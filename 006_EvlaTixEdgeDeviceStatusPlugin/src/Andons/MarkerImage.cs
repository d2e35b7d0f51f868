/*
 * Renders a map pin PNG for an edge device by loading a blank pin image, filling a circle with the
 * device's display background color, enlarging it when selected, and drawing the rank number in a
 * color derived from that background. The file is cached under a name built from rank, selection
 * and color name, so the constructor skips drawing when that file already exists. CreateIcon then
 * passes the path, size and bottom-center anchor to the map.
 */
using System.IO;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.SqlServerModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Text;

namespace EvlaTix.EdgeDeviceStatusPlugin.Andons
{
    internal class MarkerImage
    {
        /// <summary>順位</summary>
        private int No { get; }

        /// <summary>選択されているか</summary>
        private bool Selected { get; }
        private EdgeDeviceMngInfo Info { get; }

        public MarkerImage(int no, EdgeDeviceMngInfo info, bool selected)
        {
            No = no;
            Selected = selected;
            Info = info;
            CreateFile();
        }
        /// <summary>
        /// 背景色
        /// </summary>
        private Color Color { get => Info.DisplayInfo().BackColor; }

        /// <summary>
        /// ファイルを生成
        /// </summary>
        private void CreateFile()
            => Ralvero.Common.Data.Skin.Dispose(dis =>
        {
            // Cache hit: the same rank, selection state and color name always produce the same
            // path, so nothing is redrawn.
            if (File.Exists(PinFilePath)) { return; }

            var path = Program.Viewer.ExePath + "\\Html\\Images\\BlankPin.png";
            //Direct Paint
            // Read and written through streams: GDI+ under Mono takes no Windows path
            var img = dis.Add(new Bitmap(dis.Add(File.OpenRead(path))));
            var gra = dis.Add(Graphics.FromImage(img));
            gra.SmoothingMode = SmoothingMode.HighQuality;
            var brush = dis.Add(new SolidBrush(Color));
            // The circle is painted on the unscaled blank pin, so for selected pins it is enlarged
            // together with the image.
            gra.FillEllipse(brush, new Rectangle(3, 4, 24, 24));

            //Selected than Extend
            if (Selected)
            {
                img = dis.Add(img.Zoom(ImageSize));
                // A new Graphics is needed because the text must go onto the zoomed image, not the
                // original.
                gra = dis.Add(Graphics.FromImage(img));
                gra.SmoothingMode = SmoothingMode.HighQuality;
            }

            //text
            if (No > 0)
            {
                gra.TextRenderingHint = TextRenderingHint.AntiAlias;
                // The center comes from the width alone, e.g. 32 wide gives (15, 17.6) and 44 wide
                // gives (21, 24.2).
                var pointF = new PointF(ImageSize.Width / 2f - 1, ImageSize.Width / 2f * 1.1f);
                // Three-digit ranks use a smaller font; when selected, 14 becomes 16.8 and 11
                // becomes 13.2.
                float size = No >= 100 ? 11 : 14;
                //Selected than Extend
                if (Selected) { size *= 1.2f; }

                using (var font = new Font(ResString.FontName, size, FontStyle.Bold))
                    gra.DrawStringAtCenter(No.ToString(), font,
                        dis.Add(new SolidBrush(Color.BackToFore())),
                        pointF);
            }
            // The folder is created first so File.Create does not fail on a fresh temp folder.
            PinFilePath.ToFile().CreateDirectory();
            using (var file = File.Create(PinFilePath)) img.Save(file, ImageFormat.Png);
        });

        private string SelectedStr { get => Selected ? "_Selected" : ""; }
        /// <summary>
        /// PinのFilePath
        /// </summary>
        public string PinFilePath
            => string.Format(@"{0}\Andon\{1}{2}_{3}.png",
                ViewerPlugin.TempFolder, No, SelectedStr, Color.Name);

        /// <summary>
        /// The anchor is the bottom center, e.g. (16, 51) unselected, so the pin tip marks the
        /// location.
        /// </summary>
        public MapIcon CreateIcon(MapView map)
            => map.CreateIcon(PinFilePath, ImageSize, AnchorPoint);

        /// <summary>
        /// アイコンの大きさ
        /// </summary>
        public Size ImageSize
            => Selected
            ? new Size(44, 71)
            : new Size(32, 51);

        /// <summary>
        /// アンカーポイント
        /// </summary>
        public Point AnchorPoint => new Point(ImageSize.Width / 2, ImageSize.Height);

    }
}
