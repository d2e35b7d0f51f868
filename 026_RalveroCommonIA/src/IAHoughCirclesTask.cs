/*
 * Finds circles with the Hough gradient method and publishes them as result objects. Each circle's
 * center and radius are stored under its index, and the count is stored as well. The circles can
 * also be drawn onto a black image. A `CvMemStorage` is created per run and added to the results
 * as "Storage" before detection, and the detected sequence is stored in it. The tag thresholds are
 * resolved at run time, while the other parameters come straight from the config.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;

namespace Ralvero.Common.IA {
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAHoughCirclesTaskConfig : IATaskConfigBase {
        public string SrcImgKey { set; get; }
        /// <summary>
        /// `Dp` (default 1) and `MinDist` (default 100) go straight to `HoughCircles`, as the
        /// accumulator resolution ratio and the minimum distance between centers.
        /// </summary>
        public double Dp { set; get; }
        public double MinDist { set; get; }
        /// <summary>
        /// The edge threshold (default 50) and the circle threshold (default 200) are tags resolved
        /// through `GetObject`. They are OpenCV's Canny upper threshold and accumulator threshold
        /// for this method.
        /// </summary>
        public IADoubleTag EdgeThreshold { set; get; }
        public IADoubleTag CircleThreshold { set; get; }
        public int MinRadius { set; get; }
        public int MaxRadius { set; get; }
        /// <summary>
        /// When false, only objects are produced and no image is added.
        /// </summary>
        public bool CanCreateImg { set; get; }

        protected override bool ReadInner(IniBase ini) {
            if (!base.ReadInner(ini)) {
                return false;
            }
            SrcImgKey = ini.GetValue<string>("SrcImgKey", "");
            Dp = ini.GetValue<double>("Dp", 1);
            MinDist = ini.GetValue<double>("MinDist", 100);
            EdgeThreshold = ini.GetValue<IADoubleTag>("EdgeThreshold", new IADoubleTag(50));
            CircleThreshold = ini.GetValue<IADoubleTag>("CircleThreshold", new IADoubleTag(200));
            // The radius search range defaults to 500–1000 pixels.
            MinRadius = ini.GetValue<int>("MinRadius", 500);
            MaxRadius = ini.GetValue<int>("MaxRadius", 1000);
            CanCreateImg = ini.GetValue<bool>("CanCreateImg", false);
            return true;
        }
        protected override bool WriteInner(IniBase ini, bool all) {
            if (!base.WriteInner(ini, all)) {
                return false;
            }
            ini.SetValue<string>("SrcImgKey", SrcImgKey);
            ini.SetValue<double>("Dp", Dp);
            ini.SetValue<double>("MinDist", MinDist);
            ini.SetValue<IADoubleTag>("EdgeThreshold", EdgeThreshold);
            ini.SetValue<IADoubleTag>("CircleThreshold", CircleThreshold);
            ini.SetValue<int>("MinRadius", MinRadius);
            ini.SetValue<int>("MaxRadius", MaxRadius);
            ini.SetValue<bool>("CanCreateImg", CanCreateImg);
            return true;
        }

        public override void Validate() {
        }

        public override IATaskBase CreateTask() {
            return new IAHoughCirclesTask();
        }

        public override List<string> UsedTaskKeys { get{
            List<string> keys = base.UsedTaskKeys;
            keys.AddRange(UsedImageTaskKeys);
            return keys;
        }}

        public override List<string> UsedImageTaskKeys { get {
            List<string> keys = base.UsedImageTaskKeys;
            keys.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
            return keys;
        }}

        [Browsable(false)]
        public override string Name => ResStr(1);

        static string ResStr(int no) {
            return Program.ResStr.Get(nameof(IAHoughCirclesTask), no);
        }

        public override IATaskCategory Category => IATaskCategory.ImageCalc;

    }

    class IAHoughCirclesTask : IATaskBase {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult) {
            IAHoughCirclesTaskConfig config = configBase as IAHoughCirclesTaskConfig;
            var djm = new DisposableManager();
            var storage = new CvMemStorage();
            // The storage goes into the results before detection; the detected sequence is stored
            // in it.
            taskResult.Objects.Add("Storage", storage);
            try {

                var src = GetImage(config.SrcImgKey);
                var seq = src.HoughCircles(storage, HoughCirclesMethod.Gradient, config.Dp, config.MinDist, GetObject(config.EdgeThreshold), GetObject(config.CircleThreshold), config.MinRadius, config.MaxRadius);
                IplImage dst = null;
                if (config.CanCreateImg) {
                    // The drawing image is 8-bit and has the source's size and channel count,
                    // zeroed to black.
                    dst = Cv.CreateImage(src.Size, BitDepth.U8, src.ElemChannels);
                    dst.Zero();
                }
                // Two circles, for example, give "Count" = 2 and the keys "0.X", "0.Y",
                // "0.Radius", "1.X", "1.Y" and "1.Radius".
                taskResult.Objects.Add("Count", seq.Total);
                for(int i = 0; i < seq.Total; ++i) {
                    var item = seq.GetSeqElem<CvCircleSegment>(i);
                    if(dst != null) {
                        // A filled dot of radius 2 marks the center, then a 1-pixel outline is
                        // drawn at the circle's radius; coordinates are converted to int for
                        // drawing.
                        dst.Circle(new CvPoint(item.Value.Center.X.ToInt(), item.Value.Center.Y.ToInt()), 2, CvColor.White, -1, LineType.Link4, 0);
                        dst.Circle(new CvPoint(item.Value.Center.X.ToInt(), item.Value.Center.Y.ToInt()), item.Value.Radius.ToInt(), CvColor.White, 1, LineType.Link4, 0);
                    }
                    taskResult.Objects.Add(i + ".X", item.Value.Center.X);
                    taskResult.Objects.Add(i + ".Y", item.Value.Center.Y);
                    taskResult.Objects.Add(i + ".Radius", item.Value.Radius);
                }
                if (dst != null) {
                    // The "" image exists only when `CanCreateImg` is set, so consumers must allow
                    // for it being absent.
                    taskResult.Images.Add("", dst);
                }
            }
            finally {
                djm.Dispose();
            }
        }
    }
}
