using System;
using System.Drawing;
using System.IO;
using System.Linq;
using OpenCvSharp;
using Ralvero.Common.IA;
using Xunit;

namespace Ralvero.Common.IA.Tests
{
    /// <summary>The pipeline run as its callers run it: new IASeq(config, input).Action() over a drawn image</summary>
    public class IASeqTests
    {
        /// <summary>A 200×100 grey picture with a 40×20 bright rectangle, a bright disc of radius 15 and a faint square</summary>
        static Bitmap Drawn()
        {
            var bmp = new Bitmap(200, 100);
            using (var g = Graphics.FromImage(bmp))
            {
                g.Clear(Color.FromArgb(30, 30, 30));
                g.FillRectangle(new SolidBrush(Color.FromArgb(220, 220, 220)), 20, 30, 40, 20);
                g.FillEllipse(new SolidBrush(Color.FromArgb(200, 200, 200)), 120, 35, 30, 30);
                g.FillRectangle(new SolidBrush(Color.FromArgb(80, 80, 80)), 170, 10, 10, 10);
            }
            return bmp;
        }

        [Fact]
        public void ThresholdThenContoursMeasureTheBrightShapes()
        {
            var input = new IATaskResult();
            using (var bmp = Drawn()) input.Images.Add("", bmp.ToIplImage());
            var config = new IAConfig();
            config.Tasks.Add(new IAGrayTaskConfig { Key = "Gray", SrcImgKey = "Input" });
            config.Tasks.Add(new IABinaryTaskConfig { Key = "Bin", SrcImgKey = "Gray", Threshold = new IAIntTag(128) });
            config.Tasks.Add(new IAContourTaskConfig { Key = "Contour", SrcImgKey = "Bin", SortItem = ContourSortItem.Area, IsDescending = true });

            var seq = new IASeq(config, input);
            seq.Action();

            var bin = seq.Result.GetImage("Bin");
            Assert.Equal(20 * 40 + Math.PI * 15 * 15, bin.CountNonZero(), 30);
            var objs = seq.Result["Contour"].Objects;
            Assert.Equal(2, objs["Count"]);
        }
    }
}
