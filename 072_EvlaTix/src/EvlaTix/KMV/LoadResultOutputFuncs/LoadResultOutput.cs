/*
 * Saves a chart as a PNG. OutputGraphImageFile asks for a path and, unless it comes back empty,
 * runs OutputGraphImage through the panel. That method temporarily widens the chart to its full X
 * limits before capturing it.
 */
using EvlaTix.KMLib.Forms;
using System;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.KMV.LoadResultOutputFuncs {
    internal static class LoadResultOutput {

        public static void OutputGraphImageFile(Control owner, DoubleBufferPanel pnl, TChartEx c) {
            var savePath = KmSaveFileDialog.ShowAndOpen(owner, "png"
                , Program.DocPath + @"\" + $"GraphImage{System.DateTime.Now.ToYYMMDD(true)}_{System.DateTime.Now.ToHHMMSS(true)}.png");

            if (savePath.IsNullOrEmpty()) return;
            pnl.Execute(() => OutputGraphImage(savePath, c));
        }

        public static void OutputGraphImage(string savePath, TChartEx c) {
            var size = c.Size;
            // XAxisの目盛数が多すぎるとCreateBitmap()内でエラーが発生する場合があるので一度Minを調整し処理します
            var range = new Range<double>(c.XAxis.Minimum, c.XAxis.Maximum);
            // The width grows by the ratio of full range to visible range, with a floor of 1. For
            // example, a limit span of 100 with 20 visible turns an 800-pixel chart into 4000
            // pixels. A view that already shows everything keeps its width.
            var scale = Math.Max((c.XAxis.GetLimitMax() - c.XAxis.GetLimitMin()) / range.Width, 1d);

            var width = c.Size.Width * scale;
            var befoDoc = c.Dock;
            c.Dock = DockStyle.None;
            c.Size = new Size(width.ToInt(), size.Height);
            c.XAxis.Minimum = c.XAxis.GetLimitMin();
            c.XAxis.Maximum = c.XAxis.GetLimitMax();
            c.RefreshForPrint(() => {
                c.Refresh();
                using (var bmp = c.CreateBitmap(1.0, 1.0)) bmp.Save(savePath, System.Drawing.Imaging.ImageFormat.Png);
                c.XAxis.Minimum = range.Min;
                c.XAxis.Maximum = range.Max;
                c.Dock = befoDoc;
            });
        }
    }
}
