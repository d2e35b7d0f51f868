/*
 * Warps a four-sided region of a source image onto an upright rectangle with a perspective
 * transform. The config keeps four corner X/Y tags in two fixed lists of four. It saves them to
 * the INI file as SrcCorner{i}X/Y and reports the task keys that its tags and source image depend
 * on. At run time the task resolves each tag to a number and builds four points from the corners.
 * The static Action builds the matrix and warps the image into a new one of the destination size,
 * which is stored under the empty result key.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System.Drawing;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAPerspectiveTransformTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }
        /// <summary>
        /// Hidden from the property grid; the grid edits the corners through the SrcCornerNX/NY
        /// properties below, which read and write these list slots directly.
        /// </summary>
        [Browsable(false)]
        public FixedList<IADoubleTag> SrcCornerXs { get; private set; }
        [Browsable(false)]
        public FixedList<IADoubleTag> SrcCornerYs { get; private set; }
        /// <summary>
        /// Resolved through GetObject only when the task runs, so when the tag's Key is set the
        /// size can come from another task's result.
        /// </summary>
        public IAIntTag DestWidth { get; set; }
        public IAIntTag DestHeight { get; set; }
        /// <summary>
        /// The corner index must match the destination order in Action: 0 maps to the output's
        /// top-left, 1 to top-right, 2 to bottom-right and 3 to bottom-left.
        /// </summary>
        public IADoubleTag SrcCorner0X { get { return SrcCornerXs[0]; } set { SrcCornerXs[0] = value; } }
        public IADoubleTag SrcCorner0Y { get { return SrcCornerYs[0]; } set { SrcCornerYs[0] = value; } }
        public IADoubleTag SrcCorner1X { get { return SrcCornerXs[1]; } set { SrcCornerXs[1] = value; } }
        public IADoubleTag SrcCorner1Y { get { return SrcCornerYs[1]; } set { SrcCornerYs[1] = value; } }
        public IADoubleTag SrcCorner2X { get { return SrcCornerXs[2]; } set { SrcCornerXs[2] = value; } }
        public IADoubleTag SrcCorner2Y { get { return SrcCornerYs[2]; } set { SrcCornerYs[2] = value; } }
        public IADoubleTag SrcCorner3X { get { return SrcCornerXs[3]; } set { SrcCornerXs[3] = value; } }
        public IADoubleTag SrcCorner3Y { get { return SrcCornerYs[3]; } set { SrcCornerYs[3] = value; } }

        public IAPerspectiveTransformTaskConfig()
        {
            InitVar();
        }

        /// <summary>
        /// Creates four fresh tags per axis; the fixed lists hold the count at four, which the
        /// read/write loops and the count check in Action rely on.
        /// </summary>
        void InitVar()
        {
            SrcCornerXs = new List<IADoubleTag>().Initialize(i => new IADoubleTag(), 4).AsFixed();
            SrcCornerYs = new List<IADoubleTag>().Initialize(i => new IADoubleTag(), 4).AsFixed();
        }

        protected override bool ReadInner(IniBase ini)
        {
            // Resets the corner lists before reading, so no tag object from an earlier load is
            // carried over into this one.
            InitVar();
            if (base.ReadInner(ini).Not()) return false;
            SrcImgKey = ini.GetValue("SrcImgKey", "");
            // Defaults used when keys are absent: an 800x600 output, and every corner at (0,0)
            // from the loops below.
            DestWidth = ini.GetValue("DestWidth", new IAIntTag(800));
            DestHeight = ini.GetValue("DestHeight", new IAIntTag(600));
            for (int i = 0; i < SrcCornerXs.Count; ++i)
            {
                // Keys run SrcCorner0X to SrcCorner3X; WriteInner uses the same names, so renaming
                // one side alone breaks saving and reloading.
                SrcCornerXs[i] = ini.GetValue($"SrcCorner{i}X", new IADoubleTag(0d));
            }
            for (int i = 0; i < SrcCornerYs.Count; ++i)
            {
                SrcCornerYs[i] = ini.GetValue($"SrcCorner{i}Y", new IADoubleTag(0d));
            }

            return true;
        }
        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not()) return false;
            ini.SetValue("SrcImgKey", SrcImgKey);
            ini.SetValue("DestWidth", DestWidth);
            ini.SetValue("DestHeight", DestHeight);
            for (int i = 0; i < SrcCornerXs.Count; ++i)
            {
                ini.SetValue($"SrcCorner{i}X", SrcCornerXs[i]);
            }
            for (int i = 0; i < SrcCornerYs.Count; ++i)
            {
                ini.SetValue($"SrcCorner{i}Y", SrcCornerYs[i]);
            }
            return true;
        }
        
        public override void  Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAPerspectiveTransformTask();
        }

        /// <summary>
        /// Lists every task key this config depends on: the source image plus the TaskKeys of each
        /// tag whose Key is non-empty; a tag with an empty Key adds nothing.
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                var ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
                if (DestWidth.Key.Any()) ret.AddRange(DestWidth.TaskKeys);
                if (DestHeight.Key.Any()) ret.AddRange(DestHeight.TaskKeys);
                foreach (var item in SrcCornerXs)
                {
                    if (item.Key.Any()) ret.AddRange(item.TaskKeys);
                }
                foreach (var item in SrcCornerYs)
                {
                    if (item.Key.Any()) ret.AddRange(item.TaskKeys);
                }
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
        /// <summary>
        /// The display name is resource entry 1, looked up under the task class name.
        /// </summary>
        static string ResStr(int no) { return Program.ResStr.Get(nameof(IAPerspectiveTransformTask), no); }
        public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
    }

    public class IAPerspectiveTransformTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IAPerspectiveTransformTaskConfig;

            Size destSize = new Size(GetObject(config.DestWidth), GetObject(config.DestHeight));
            var srcImg = GetImage(config.SrcImgKey);

            List<PointF> srcPts = new List<PointF>();
            // Exactly four corners are read here, matching the count Action insists on.
            for (int i = 0; i < 4; ++i)
            {
                var x = GetObject(config.SrcCornerXs[i]).ToFloat();
                var y = GetObject(config.SrcCornerYs[i]).ToFloat();
                srcPts.Add(new PointF(x, y));
            }

            var ret = Action(srcImg, srcPts, destSize);

            taskResult.Images.Add("", ret);
        }

        /// <summary>
        /// Maps srcPts[0..3] to the output corners clockwise from the top-left and warps the whole
        /// source through that matrix. With the default 800x600, srcPts[1] lands at (800,0) and
        /// srcPts[2] at (800,600). The matrix is added to the Skin.Dispose scope, but the returned
        /// image is not, so the caller keeps it.
        /// </summary>
        public static IplImage Action(IplImage srcImg, List<PointF> srcPts, Size destSize)
        {
            return Skin.Dispose(dis => 
            {
                if (srcPts.Count != 4) throw Exceptions.ArgumentInvalid();

                //변환을 위한 매트릭스 생성
                List<CvPoint2D32f> _srcPts = new List<CvPoint2D32f>();
                for (int i = 0; i < 4; ++i) _srcPts.Add(new CvPoint2D32f(srcPts[i].X, srcPts[i].Y));

                List<CvPoint2D32f> destPts = new List<CvPoint2D32f>();
                destPts.Add(new CvPoint2D32f(0, 0));
                destPts.Add(new CvPoint2D32f(destSize.Width, 0));
                destPts.Add(new CvPoint2D32f(destSize.Width, destSize.Height));
                destPts.Add(new CvPoint2D32f(0, destSize.Height));

                var matrix = dis.Add(Cv.GetPerspectiveTransform(_srcPts.ToArray(), destPts.ToArray()));

                // The output keeps the source's depth and channel count but takes destSize,
                // whatever the source size is.
                var ret = Cv.CreateImage(destSize.ToCvSize(), srcImg.Depth, srcImg.ElemChannels);
                srcImg.WarpPerspective(ret, matrix);
                return ret;
            });
        }
    }
}
