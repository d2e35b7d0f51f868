/*
 * Renders a map pin image for one machine and caches it as a PNG in the plugin temp folder so the
 * map can load it by path. The constructor draws the image at once, so PinFilePath already points
 * at a file when CreateIcon hands it to the map. The pin has four layers: a base pin image, a
 * square filled with the operation colour, the machine-type icon, and optional plan-progress bar
 * and number label. The file name holds every input that changes the picture, so markers that look
 * the same share one file.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Text;
using GalleVio;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AndonPlugin.Controls
{
    internal class MarkerImage
    {
        private int No { get; }
        private bool Selected { get; }
        private AndonMachine Mc { get; }
        public MarkerImage(int no, AndonMachine mc, bool selected)
        {
            No = no;
            Selected = selected;
            this.Mc = mc;
            // The image is built here, so CreateIcon can be called right after construction.
            CreateFile();
        }

        private OperationType OperationType
        {
            get { return this.Mc.Operation; }
        }
        private MachineInfo McInfo
        {
            get { return this.Mc.Info; }
        }
        private void CreateFile()
        {
            // Each image, graphics, brush and icon is passed through dis.Add. The font is the only
            // object with its own using block.
            Ralvero.Common.Data.Skin.Dispose(dis =>
            {
                // This is the cache hit: a file with the same number, selection, operation,
                // machine type and progress bucket already exists, so nothing is redrawn.
                if (System.IO.File.Exists(PinFilePath))
                    return;

                string file = Program.Viewer.ExePath + @"\Html\images\Andon_Normal" + SelectedStr + ".png";
                var image = dis.Add(new Bitmap(file));
                var g = dis.Add(Graphics.FromImage(image));
                g.SmoothingMode = SmoothingMode.HighQuality;

                var color = OperationType.GraphColor();
                // NoCollect gets a fixed blue here instead of GraphColor. The cache file name
                // still uses OperationType.Key(), so the two stay in step.
                if (OperationType == OperationType.NoCollect)
                    color = Color.FromArgb(43, 120, 255);
                var brush = dis.Add(new SolidBrush(color));

                // This square sits under the icon. The selected pin uses a larger square to match
                // its larger base image.
                var rect = new Rectangle(5, 5, 32, 32);
                if (Selected)
                    rect = new Rectangle(6, 6, 51, 51);
                g.FillRectangle(brush, rect);

                var file2 = MachineFilePath.ToFile();
                // A missing machine icon raises an error built from resource string 2, with the
                // icon's file name inserted.
                if (file2.Exists.Not())
                    Program.ThrowException(ResStr(2).FormatStr(file2.Name));

                Image image2 = dis.Add(System.Drawing.Image.FromFile(file2.FullName));
                // On a light fill colour the icon is drawn inverted.
                if (color.IsLight())
                    image2 = dis.Add(image2.Invert());
                g.DrawImage(image2, new Point(7, 7));

                // The bar is drawn only when at least one plan exists, which matches ProgressStr
                // returning "None" otherwise.
                if (this.Mc.PlanSum.PlanCount >= 1)
                {
                    rect = new Rectangle(5, 34, 32, 3);
                    if (Selected)
                        rect = new Rectangle(6, 53, 51, 4);

                    // Background
                    g.FillRectangle(dis.Add(new SolidBrush(System.Drawing.Color.Black.ChangeA(128))), rect);

                    // Forground
                    color = GalleVio.AzureDb.ProductionPlan.GetProgressColor(Progress);
                    // The width is scaled by the 10-step progress. For example, progress 40 gives
                    // 32*40/100 = 12 px on a normal pin and 51*40/100 = 20 px on a selected one.
                    rect = new Rectangle(rect.X, rect.Y, rect.Width * Progress / 100, rect.Height);
                    g.FillRectangle(dis.Add(new SolidBrush(color)), rect);
                }

                // A number of zero or less draws no label.
                if (No > 0)
                {
                    g.TextRenderingHint = TextRenderingHint.AntiAlias;
                    var p = new Point(21, 46);
                    if (Selected)
                        p = new Point(32, 72);
                    using (var font = new Font(Ralvero.Common.ResString.FontName, Selected ? 14 : 11, FontStyle.Bold))
                    {
                        g.DrawStringAtCenter(No.ToString(), font, dis.Add(new SolidBrush(Color.Black)), p);
                    }
                }

                // The file is written under the key-based name, so the next marker with the same
                // inputs takes the early return.
                image.Save(PinFilePath, System.Drawing.Imaging.ImageFormat.Png);
            });
        }
        private string SelectedStr
        {
            get
            {
                if (Selected == false)
                    return "";
                else
                    return "_Selected";
            }
        }
        public string PinFilePath
        {
            // Every input that changes the drawing appears in this name, which is how the cache
            // check decides whether to reuse a file.
            get { return string.Format(@"{0}\{1}_{2}_{3}_{4}_{5}.png", ViewerPlugin.TempFolder, No, SelectedStr, OperationType.Key(), MachineStr, ProgressStr); }
        }
        private int Progress
        {
            // Integer division rounds progress down to a multiple of 10; for example, 47 becomes
            // 40. This limits the number of distinct cached files.
            get { return this.Mc.PlanSum.Progress.ToInt() / 10 * 10; }
        }
        private string ProgressStr
        {
            get
            {
                if (this.Mc.PlanSum.PlanCount < 1)
                    return "None";
                else
                    return Progress.ToString();
            }
        }

        /// <summary>
        /// 機種表示用明細リソース取得
        /// </summary>
        /// <returns>リソース詳細</returns>
        public string MachineStr
        {
            get
            {
                // Both the icon file name and the cache key come from this value. If no case
                // matches, the chain ends in .Exception().
                return McInfo.MajorType.Switch()
                    .Case(x => x.IsMcGroup(), "Mc")
                    .Case(x => x.IsArcWelder(), "Welder")
                    .Case(x => x.IsIotPositioner(), "IotPositioner")
                    .Case(x => x.IsLaserWelder(), "Laser")
                    .Case(x => x.IsCsv(), "Csv")
                    .Case(x => x.IsEnOcean(), "EnOcean")
                    .Case(x => x.IsCamera(), "Camera")
                    .Case(x => x.IsUnconnect(), "Unconnect")
                    .Case(x => x.IsPlc(), "Plc")
                    .Case(x => x.IsHumanDetect(), "HumanDetect")
                    .Case(x => x.IsHandlingRobot(), "HandlingRobot")
                    .Case(x => x.IsRemote(), "Remote")
                    .Case(x => x.IsObjectDetection(), "ObjectDetection")
                    .Case(x => x.IsNoLogger(), "NoLogger")
                    .Case(x => x.IsTransferRobotsArm(), "TransferRobotsArm")
                    .Case(x => x.IsTransferRobot(), "TransferRobot")
                    .Case(x => x.IsFallbackServer(), "FallbackServer")
                    .Exception();
            }
        }
        public string MachineFilePath
        {
            // The selected variant loads the icon file with the "_Selected" suffix.
            get { return Program.Viewer.ExePath + @"\Html\images\" + MachineStr + SelectedStr + @".png"; }
        }
        public MapIcon CreateIcon(MapView map)
        {
            return map.CreateIcon(PinFilePath, ImageSize, AnchorPoint);
        }
        public Size ImageSize
        {
            // The sizes must match the base pin images used in CreateFile.
            get { return Selected ? new Size(52, 79) : new Size(36, 53); }
        }
        public Point AnchorPoint
        {
            // The anchor is the horizontal centre of the bottom pixel row (width/2, height-1), so
            // the pin's tip marks the location.
            get { return Selected ? new Point(26, 78) : new Point(18, 52); }
        }
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("McMapView", no);
        }
    }
}
