using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using OpenCvSharp;
using Ralvero.Common.IA;
using Xunit;

namespace Ralvero.Common.IA.Tests
{
    /// <summary>The pipeline run as its callers run it: new IASeq(config, input).Action() over a drawn image</summary>
    public class IASeqTests
    {
        /// <summary>
        /// A 200×100 dark picture with a bright 40×20 rectangle at (20, 30), a bright disc of diameter 30 at
        /// (120, 35) and a faint 10×10 square at (170, 10)
        /// </summary>
        static Bitmap Drawn()
        {
            var bmp = new Bitmap(200, 100, PixelFormat.Format24bppRgb);
            using (var g = Graphics.FromImage(bmp))
            {
                g.Clear(Color.FromArgb(30, 30, 30));
                g.FillRectangle(new SolidBrush(Color.FromArgb(220, 220, 220)), 20, 30, 40, 20);
                g.FillEllipse(new SolidBrush(Color.FromArgb(200, 200, 200)), 120, 35, 30, 30);
                g.FillRectangle(new SolidBrush(Color.FromArgb(80, 80, 80)), 170, 10, 10, 10);
            }
            return bmp;
        }

        static IATaskResult Input()
        {
            var input = new IATaskResult();
            using (var bmp = Drawn()) input.Images.Add("", bmp.ToIplImage());
            return input;
        }

        /// <summary>The tasks written to a .db settings file and read back, as the plug-ins read theirs</summary>
        [Fact]
        public void PngReadThresholdedAndContoursMeasured()
        {
            var png = Path.Combine(Path.GetTempPath(), "ia-seq-" + Guid.NewGuid().ToString("N") + ".png");
            var db = Path.ChangeExtension(png, ".db");
            using (var bmp = Drawn()) bmp.Save(png, ImageFormat.Png);
            try
            {
                var written = new IAConfig();
                written.Tasks.Add(new IAFileReadTaskConfig { Key = "Read", FilePath = png });
                written.Tasks.Add(new IAGrayTaskConfig { Key = "Gray", SrcImgKey = "Read" });
                written.Tasks.Add(new IABinaryTaskConfig { Key = "Bin", SrcImgKey = "Gray", Threshold = new IAIntTag(128) });
                written.Tasks.Add(new IAContourTaskConfig { Key = "Contour", SrcImgKey = "Bin", SortItem = ContourSortItem.Area, IsDescending = true });
                Assert.True(written.Write(db));
                var config = new IAConfig();
                Assert.True(config.Read(db));

                var seq = new IASeq(config, new IATaskResult());
                seq.Action();

                Assert.Equal(20 * 40 + Math.PI * 15 * 15, seq.Result.GetImage("Bin").CountNonZero(), 30.0);
                var contour = seq.Result["Contour"].Objects;
                Assert.Equal(2, contour["Count"]);
                // the rectangle first (the larger area), its contour running along its outer pixels
                Assert.Equal(new object[] { 20, 30, 40, 20 }, new[] { contour["0.X"], contour["0.Y"], contour["0.Width"], contour["0.Height"] });
                Assert.Equal(39.0 * 19.0, (double)contour["0.Area"], 1.0);
                Assert.InRange((int)contour["1.X"], 119, 121);
                Assert.InRange((int)contour["1.Width"], 29, 31);
                Assert.Equal(Math.PI * 14.5 * 14.5, (double)contour["1.Area"], 30.0);
            }
            finally { File.Delete(png); File.Delete(db); }
        }

        [Fact]
        public void BinaryOperationLeavesWhatOnlyTheLowerThresholdFinds()
        {
            var config = new IAConfig();
            config.Tasks.Add(new IAGrayTaskConfig { Key = "Gray", SrcImgKey = "Input" });
            // a threshold given as an expression of another result: {Input.Base} * 2 = 128
            config.Tasks.Add(new IABinaryTaskConfig { Key = "High", SrcImgKey = "Gray", Threshold = new IAIntTag { Key = "{Input.Base} * 2" } });
            config.Tasks.Add(new IABinaryTaskConfig { Key = "Low", SrcImgKey = "Gray", Threshold = new IAIntTag(60) });
            config.Tasks.Add(new IABinaryOperationTaskConfig { Key = "Faint", SrcImg1Key = "Low", SrcImg2Key = "High", Type = BinaryOperationType.Sub });
            config.Tasks.Add(new IAContourTaskConfig { Key = "Contour", SrcImgKey = "Faint" });
            // the values handed out, as the plug-ins read theirs: "Output.<item>"
            var output = new IAResultCreateTaskConfig { Key = "Output" };
            output.Item0.Enabled = true;
            output.Item0.Type = ResultCreateItemType.Image;
            output.Item0.Key = "FaintImg";
            output.Item0.Value.Key = "Faint";
            output.Item1.Enabled = true;
            output.Item1.Type = ResultCreateItemType.Int;
            output.Item1.Key = "Count";
            output.Item1.Value.Key = "Contour.Count";
            config.Tasks.Add(output);

            var input = Input();
            input.Objects.Add("Base", 64);
            var seq = new IASeq(config, input);
            seq.Action();

            Assert.Equal(100, seq.Result.GetImage("Output.FaintImg").CountNonZero());
            Assert.Equal(1, seq.Result.GetObject<int>("Output.Count"));
            var contour = seq.Result["Contour"].Objects;
            Assert.Equal(new object[] { 170, 10, 10, 10 }, new[] { contour["0.X"], contour["0.Y"], contour["0.Width"], contour["0.Height"] });
        }

        /// <summary>Otsu's threshold inside a mask that selects no pixel, as the tool-wear analysis runs it on an empty area</summary>
        [Fact]
        public void OtsuInsideAnEmptyMaskGivesThresholdZero()
        {
            var config = new IAConfig();
            config.Tasks.Add(new IAGrayTaskConfig { Key = "Gray", SrcImgKey = "Input" });
            config.Tasks.Add(new IABinaryTaskConfig { Key = "Blank", SrcImgKey = "Gray", Threshold = new IAIntTag(255) });
            config.Tasks.Add(new IAOtsuCalcTaskConfig { Key = "Otsu", SrcImgKey = "Gray", MaskImgKey = "Blank" });

            var seq = new IASeq(config, Input());
            seq.Action();

            Assert.Equal(0, seq.Result.GetObject<int>("Otsu.Threshold"));
            Assert.Equal(0, seq.Result.GetObject<int>("Otsu.Count"));
        }

        /// <summary>The segments found with the debug image left off, its default</summary>
        [Fact]
        public void HoughGivesTheSegmentsWithoutItsImage()
        {
            var config = new IAConfig();
            config.Tasks.Add(new IAGrayTaskConfig { Key = "Gray", SrcImgKey = "Input" });
            config.Tasks.Add(new IABinaryTaskConfig { Key = "Bin", SrcImgKey = "Gray", Threshold = new IAIntTag(128) });
            config.Tasks.Add(new IAHoughTaskConfig { Key = "Hough", SrcImgKey = "Bin" });

            var seq = new IASeq(config, Input());
            seq.Action();

            var hough = seq.Result["Hough"].Objects;
            Assert.True(hough.ContainsKey("0.X1"));
            // each segment runs inside the rectangle or the disc
            for (var i = 0; hough.ContainsKey(i + ".X1"); i++)
                foreach (var end in new[] { "1", "2" })
                    Assert.Contains(new[] { new Rectangle(20, 30, 40, 20), new Rectangle(120, 35, 31, 31) },
                        r => r.Contains((int)hough[i + ".X" + end], (int)hough[i + ".Y" + end]));
        }

        /// <summary>The images saved with the folder left blank, as a new task has it: beside the settings file</summary>
        [Fact]
        public void FilesWriteWithABlankFolderSavesBesideTheSettings()
        {
            var dir = Path.Combine(Path.GetTempPath(), "ia-files-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            var db = Path.Combine(dir, "seq.db");
            try
            {
                var written = new IAConfig();
                written.Tasks.Add(new IAGrayTaskConfig { Key = "Gray", SrcImgKey = "Input" });
                var files = new IAFilesWriteTaskConfig { Key = "Files", Extension = new IAStringTag("png") };
                files.Item0.Key = "Gray";
                written.Tasks.Add(files);
                Assert.True(written.Write(db));
                var config = new IAConfig();
                Assert.True(config.Read(db));

                var seq = new IASeq(config, Input());
                seq.Action();

                using (var saved = new Bitmap(Path.Combine(dir, "Gray.png")))
                    Assert.Equal(new Size(200, 100), saved.Size);
            }
            finally { Directory.Delete(dir, true); }
        }

        [Fact]
        public void TaskFedNoImageGivesItsError()
        {
            var config = new IAConfig();
            config.Tasks.Add(new IABinaryTaskConfig { Key = "Bin", SrcImgKey = "Input.Missing", Threshold = new IAIntTag(128) });

            var seq = new IASeq(config, Input());
            var ex = Assert.ThrowsAny<Exception>(() => seq.Action());

            Assert.Contains("[Bin]", ex.Message);
            Assert.Empty(seq.Result["Bin"].Images);
        }
    }
}
