/*
 * Stretches brightness so that the level where the brightest `MaxRatio` share of pixels begins
 * maps to `MaxValue`. A single-channel view of the source, or its V gray image, feeds a 256-bin
 * histogram, limited to an optional rectangle mask. The histogram is scanned down from 255 to find
 * that level. The original image is then multiplied by `MaxValue` / level. Temporary images and
 * the histogram go into a `DisposableManager`, and the output is kept out of it because the result
 * holds it.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;

namespace Ralvero.Common.IA {
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAHistScalingTaskConfig : IATaskConfigBase {
        public string SrcImgKey { set; get; }
        /// <summary>
        /// The share of counted pixels allowed at or above the key level; defaults to 0.01.
        /// </summary>
        public IADoubleTag MaxRatio { set; get; }
        public int MaxValue { set; get; }
        /// <summary>
        /// `X`, `Y`, `Width` and `Height` set a mask only when all four are ≥ 0; their default of
        /// -1 means the whole image.
        /// </summary>
        public int X { set; get; }
        public int Y { set; get; }
        public int Width { set; get; }
        public int Height { set; get; }

        protected override bool ReadInner(IniBase ini) {
            if (!base.ReadInner(ini)) {
                return false;
            }
            SrcImgKey = ini.GetValue<string>("SrcImgKey", "");
            MaxRatio = ini.GetValue<IADoubleTag>("MaxRatio", new IADoubleTag(0.01));
            MaxValue = ini.GetValue<int>("MaxValue", 255);
            X = ini.GetValue<int>("X", -1);
            Y = ini.GetValue<int>("Y", -1);
            Width = ini.GetValue<int>("Width", -1);
            Height = ini.GetValue<int>("Height", -1);
            return true;
        }
        protected override bool WriteInner(IniBase ini, bool all) {
            if (!base.WriteInner(ini, all)) {
                return false;
            }
            ini.SetValue<string>("SrcImgKey", SrcImgKey);
            ini.SetValue<IADoubleTag>("MaxRatio", MaxRatio);
            ini.SetValue<int>("MaxValue", MaxValue);
            ini.SetValue<int>("X", X);
            ini.SetValue<int>("Y", Y);
            ini.SetValue<int>("Width", Width);
            ini.SetValue<int>("Height", Height);
            return true;
        }

        public override void Validate() {
        }

        public override IATaskBase CreateTask() {
            return new IAHistScalingTask();
        }

        public override List<string> UsedTaskKeys { get{
            List<string> keys = base.UsedTaskKeys;
            keys.AddRange(UsedImageTaskKeys);
            if (MaxRatio.Key.Any()) {
                keys.AddRange(MaxRatio.TaskKeys);
            }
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
            return Program.ResStr.Get(nameof(IAHistScalingTask), no);
        }

        public override IATaskCategory Category => IATaskCategory.ImageProcess;

    }

    public class IAHistScalingTask : IATaskBase {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult) {
            IAHistScalingTaskConfig config = configBase as IAHistScalingTaskConfig;

            using (var djm = new DisposableManager()) {

                var img = GetImage(config.SrcImgKey);
                IplImage srcGray;
                // A single-channel image is used as it is and not added to `djm`, so the source
                // image isn't disposed here; only a converted gray image is.
                if(img.ElemChannels == 1) {
                    srcGray = img;
                }
                else {
                    srcGray = djm.Add(img.GetGrayImg(GrayType.V));
                }
                IplImage mask = null;
                // The mask is zeroed and then a white rectangle is filled into it (thickness -1),
                // so only that rectangle is counted.
                if(config.X >= 0 && config.Y >= 0 && config.Width >= 0 && config.Height >= 0) {
                    mask = djm.Add(Cv.CreateImage(srcGray.Size, srcGray.Depth, srcGray.ElemChannels));
                    mask.Zero();
                    mask.Rectangle(new CvRect(config.X, config.Y, config.Width, config.Height), CvColor.White, -1);
                }
                // 256 bins over [0, 256) give one bin per 8-bit level.
                var hist = djm.Add(new CvHistogram(new int[] { 256 }, HistogramFormat.Array, new float[][] { new float[] { 0, 256 } }));
                Cv.CalcHist(srcGray, hist, false, mask);

                // With a mask, the count is `Width` × `Height` from the config, not the area
                // clipped to the image.
                int pixels = srcGray.Width * srcGray.Height;
                if(mask != null) {
                    pixels = config.Width * config.Height;
                }
                // Example: 640×480 = 307200 pixels, and 0.01 × 307200 gives a target of 3072.
                pixels = (GetObject(config.MaxRatio) * pixels).ToInt();
                int keyVal = 0;
                int tmp = 0;
                // Bin counts are added from level 255 down, and the first level where the sum
                // reaches the target becomes `keyVal`. If the target is never reached, `keyVal`
                // stays 0.
                for(int i = 255; i >= 0; --i) {
                    tmp += hist.Bins[i][0].ToInt();
                    if(tmp >= pixels) {
                        keyVal = i;
                        break;
                    }
                }

                // `outImg` has the source's size, depth and channels, and it isn't added to `djm`
                // because the result keeps it.
                var outImg = Cv.CreateImage(img.Size, img.Depth, img.ElemChannels);
                // A `keyVal` of 0 would divide by zero, so the output is left black instead.
                if(keyVal >= 1) {
                    var tmpImg = djm.Add(Cv.CreateImage(img.Size, img.Depth, img.ElemChannels));
                    tmpImg.Zero();
                    // With `MaxValue` 255 and `keyVal` 200, the scale is 1.275, so level 200
                    // becomes 255. `MulAddS` adds the zeroed `tmpImg`, so only the scale acts.
                    var scale = config.MaxValue.ToDbl() / keyVal;
                    img.MulAddS(new CvScalar(scale, scale, scale), tmpImg, outImg);
                }
                else {
                    outImg.Zero();
                }
                taskResult.Images.Add("", outImg);
            }
        }
    }
}
