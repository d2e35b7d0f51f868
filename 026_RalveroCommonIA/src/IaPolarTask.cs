/*
 * Unwraps a circular region of the source image into a rectangular strip with OpenCV's linear
 * polar transform. It can also repeat the start of the angular sweep after the sweep's end. The
 * config saves the output size, centre, radius, interpolation and overlap angle, and clamps the
 * overlap in Validate. It also lists each tag key it depends on. The task resolves the tags and
 * fits a full turn into part of the output height. It then fills the rows that remain with a
 * second copy of the strip.
 */
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Ralvero.Common.Data;

namespace Ralvero.Common.IA
{
    using Interpolation = OpenCvSharp.Interpolation; // not Ralvero.Common's Interpolation class
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IaPolarTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }
        public IAIntTag DestWidth { get; set; }
        public IAIntTag DestHeight { get; set; }
        public IADoubleTag CenterX { get; set; }
        public IADoubleTag CenterY { get; set; }
        public IAIntTag Radius { get; set; }
        /// <summary>
        /// This is OpenCvSharp's enum, through the alias above; FillOutliers is added at run time,
        /// so it need not be stored here.
        /// </summary>
        public Interpolation Interpolation { get; set; }
        public IAIntTag OverlapAngle { get; set; }


        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not()) return false;
            SrcImgKey = ini.GetValue("SrcImgKey", "");
            DestWidth = ini.GetValue("DestWidth", new IAIntTag(1000));
            DestHeight = ini.GetValue("DestHeight", new IAIntTag(1000));
            CenterX = ini.GetValue("CenterX", new IADoubleTag(500d));
            CenterY = ini.GetValue("CenterY", new IADoubleTag(500d));
            Radius = ini.GetValue("Radius", new IAIntTag(500));
            // The defaults describe a 1000x1000 output around centre (500,500) with radius 500 and
            // no overlap.
            Interpolation = ini.GetValue("Interpolation", Interpolation.Linear);
            OverlapAngle = ini.GetValue("OverlapAngle", new IAIntTag(0));
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not()) return false;
            ini.SetValue("SrcImgKey", SrcImgKey);
            ini.SetValue("DestWidth", DestWidth);
            ini.SetValue("DestHeight", DestHeight);
            ini.SetValue("CenterX", CenterX);
            ini.SetValue("CenterY", CenterY);
            ini.SetValue("Radius", Radius);
            ini.SetValue("Interpolation", Interpolation);
            ini.SetValue("OverlapAngle", OverlapAngle);
            return true;
        }
        public override void Validate()
        {
            // Keeps the overlap within 0 to 360 degrees, in steps of 1, using Range.ValidateValue.
            OverlapAngle.Value = Range.New(0, 360, 1).ValidateValue(OverlapAngle.Value);
        }

        public override IATaskBase CreateTask()
        {
            return new IAPolarTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                var ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
                if (DestWidth.Key.Any()) ret.AddRange(DestWidth.TaskKeys);
                if (DestHeight.Key.Any()) ret.AddRange(DestHeight.TaskKeys);
                if (CenterX.Key.Any()) ret.AddRange(CenterX.TaskKeys);
                if (CenterY.Key.Any()) ret.AddRange(CenterY.TaskKeys);
                if (Radius.Key.Any()) ret.AddRange(Radius.TaskKeys);
                if (OverlapAngle.Key.Any()) ret.AddRange(OverlapAngle.TaskKeys);
                return ret;
            }
        }
        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var ret = base.UsedImageTaskKeys;
                ret.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                return ret;
            }
        }


        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }
        static string ResStr(int no) { return Program.ResStr.Get(nameof(IAPolarTask), no); }
        public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
    }

    public class IAPolarTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IaPolarTaskConfig;
            Skin.Dispose(dis => 
            {
                //m동작에 필요한 img
                var destWidth = GetObject(config.DestWidth);
                var destHeight = GetObject(config.DestHeight);
                var centerX = GetObject(config.CenterX);
                var centerY = GetObject(config.CenterY);
                var radius = GetObject(config.Radius);
                var overlapAngle = GetObject(config.OverlapAngle);
                IplImage srcImg = GetImage(config.SrcImgKey);

                //원형 이미지 제작..
                var unitedHeight = (destHeight * 360) / (360+ overlapAngle);
                IplImage image_C = Cv.CreateImage(new CvSize(destWidth, unitedHeight), srcImg.Depth, srcImg.ElemChannels);


                // FillOutliers is OR-ed into the chosen interpolation, so destination pixels that
                // map outside the source are filled rather than left as allocated.
                Cv.LinearPolar(srcImg, image_C, new CvPoint2D32f(centerX, centerY), radius, config.Interpolation.SetBit(Interpolation.FillOutliers));

                //겹쳐진부분까지 합쳐서 이미지 삭제전에 분리후 겹쳐진부분 이동..
                IplImage destImg;

                // With overlap 0 the two heights are equal, and the polar image itself is the
                // result.
                if (unitedHeight != destHeight)
                {
                    // Only in this branch is image_C an intermediate, so only here is it handed to
                    // the disposal scope; in the else branch it is the result and has to outlive
                    // the scope.
                    dis.Add(image_C);
                    destImg = Cv.CreateImage(new CvSize(destWidth, destHeight), srcImg.Depth, srcImg.ElemChannels);
                    // The strip is placed at row 0 and again at row unitedHeight, so the rows from
                    // unitedHeight downward repeat the start of the sweep.
                    image_C.MoveOffset(destImg, new CvPoint(0, 0));
                    image_C.MoveOffset(destImg, new CvPoint(0, unitedHeight));
                }
                else
                {
                    destImg = image_C;
                }

                // destImg is never added to dis in either branch, so it stays usable after the
                // scope ends; it is stored under the empty key.
                taskResult.Images.Add("", destImg);
            });
        }
    }
}
