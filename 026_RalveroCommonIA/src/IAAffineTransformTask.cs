/*
 * Applies an affine warp to a source image, using up to three pairs of source and destination
 * points read from numeric tags. The config class holds the image key, the point count and four
 * fixed lists of coordinate tags. It persists them through an IniFlow and reports the task keys
 * those tags depend on. At run time the task resolves each tag to a float and pads the point lists
 * to three pairs. It then builds the 2×3 matrix with Cv.GetAffineTransform and writes a new warped
 * image into the task result under an empty key.
 */
using OpenCvSharp;
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Linq;
using Drawing = System.Drawing;
using OpenCvSharp.Extensions;

namespace Ralvero.Common.IA
{
    [System.ComponentModel.TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IAAffineTransformTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }
        /// <summary>
        /// Only the first PointCount pairs from the lists below are read at run time; the rest of
        /// each list is kept and saved but ignored.
        /// </summary>
        public int PointCount { get; set; } = 3;
        /// <summary>
        /// Each list has exactly three tags, created by InitVar; the SrcX0…DestY2 properties below
        /// expose its elements for editing, so the lists themselves are hidden from the property
        /// grid.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        public FixedList<IADoubleTag> SrcXs { get; private set; }
        [System.ComponentModel.Browsable(false)]
        public FixedList<IADoubleTag> SrcYs { get; private set; }
        [System.ComponentModel.Browsable(false)]
        public FixedList<IADoubleTag> DestXs { get; private set; }
        [System.ComponentModel.Browsable(false)]
        public FixedList<IADoubleTag> DestYs { get; private set; }

        public IAAffineTransformTaskConfig()
        { InitVar(); }

        /// <summary>
        /// Each accessor reads or replaces one slot of a fixed three-element list, so indices 0 to
        /// 2 are the only valid ones.
        /// </summary>
        public IADoubleTag SrcX0 { get { return SrcXs[0]; } set { SrcXs[0] = value; } }
        public IADoubleTag SrcY0 { get { return SrcYs[0]; } set { SrcYs[0] = value; } }
        public IADoubleTag SrcX1 { get { return SrcXs[1]; } set { SrcXs[1] = value; } }
        public IADoubleTag SrcY1 { get { return SrcYs[1]; } set { SrcYs[1] = value; } }
        public IADoubleTag SrcX2 { get { return SrcXs[2]; } set { SrcXs[2] = value; } }
        public IADoubleTag SrcY2 { get { return SrcYs[2]; } set { SrcYs[2] = value; } }
        public IADoubleTag DestX0 { get { return DestXs[0]; } set { DestXs[0] = value; } }
        public IADoubleTag DestY0 { get { return DestYs[0]; } set { DestYs[0] = value; } }
        public IADoubleTag DestX1 { get { return DestXs[1]; } set { DestXs[1] = value; } }
        public IADoubleTag DestY1 { get { return DestYs[1]; } set { DestYs[1] = value; } }
        public IADoubleTag DestX2 { get { return DestXs[2]; } set { DestXs[2] = value; } }
        public IADoubleTag DestY2 { get { return DestYs[2]; } set { DestYs[2] = value; } }
        #region Config

        /// <summary>
        /// Replaces all four lists with new three-element lists of default tags; it runs in the
        /// constructor and again before every read.
        /// </summary>
        void InitVar()
        {
            SrcXs = 3.Times().ToList(_ => new IADoubleTag()).AsFixed();
            SrcYs = 3.Times().ToList(_ => new IADoubleTag()).AsFixed();
            DestXs = 3.Times().ToList(_ => new IADoubleTag()).AsFixed();
            DestYs = 3.Times().ToList(_ => new IADoubleTag()).AsFixed();
        }

        /// <summary>
        /// A new flow is built on each access. Coordinate tags are stored under keys built from the
        /// list name and the index, such as "SrcX0" or "DestY2", each defaulting to a tag of value
        /// 0.
        /// </summary>
        IniFlow<IAAffineTransformTaskConfig> Flow
        {
            get
            {
                var flow = new IniFlow<IAAffineTransformTaskConfig>(this);
                flow.Add(x => x.SrcImgKey, "");
                flow.Add(x => x.PointCount, 3);
                for (int i = 0; i < SrcXs.Count; i++)
                    flow.Add(x => x.SrcXs[i], "SrcX{0}".FormatStr(i), new IADoubleTag(0));
                for (int i = 0; i < SrcYs.Count; i++)
                    flow.Add(x => x.SrcYs[i], "SrcY{0}".FormatStr(i), new IADoubleTag(0));
                for (int i = 0; i < DestXs.Count; i++)
                    flow.Add(x => x.DestXs[i], "DestX{0}".FormatStr(i), new IADoubleTag(0));
                for (int i = 0; i < DestYs.Count; i++)
                    flow.Add(x => x.DestYs[i], "DestY{0}".FormatStr(i), new IADoubleTag(0));
                return flow;
            }
        }

        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini)
        {
            // Reading starts from new tag objects, so tags from an earlier configuration do not
            // carry over into this one.
            InitVar();
            if (!base.ReadInner(ini))
                return false;
            return Flow.Read(ini);
        }

        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all))
                return false;
            return Flow.Write(ini, all);
        }

        #endregion

        public override void Validate()
        {
            // PointCount is checked against the range 1 to 3; that lower bound keeps the point
            // list handed to CreatePts non-empty.
            PointCount = Range.New(1, 3).ValidateValue(PointCount);
        }

        public override IATaskBase CreateTask()
        {
            return new IAAffineTransformTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                List<string> ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
                // Source and dest coordinate tags that are bound to keys are added as dependencies
                // here.
                foreach (var x in SrcXs)
                    if (x.Key.Any()) ret.AddRange(x.TaskKeys);
                foreach (var y in SrcYs)
                    if (y.Key.Any()) ret.AddRange(y.TaskKeys);
                foreach (var x in DestXs)
                    if (x.Key.Any()) ret.AddRange(x.TaskKeys);
                foreach (var y in DestYs)
                    if (y.Key.Any()) ret.AddRange(y.TaskKeys);
                return ret;
            }
        }

        public override List<string> UsedImageTaskKeys
        {
            get
            {
                List<string> ret = base.UsedImageTaskKeys;
                // The source image key is turned into the task keys it refers to, so the
                // image-producing task counts as a dependency.
                ret.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                return ret;
            }
        }

        [System.ComponentModel.Browsable(false)]
        public override string Name { get { return "アフィン変換"; } }
        public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
    }

    public class IAAffineTransformTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            // If the config is not of this type, a default config is used instead, with three
            // zero-valued pairs and an empty image key.
            var config = configBase as IAAffineTransformTaskConfig ?? new IAAffineTransformTaskConfig();
            var img = this.GetImage(config.SrcImgKey);
            var pts1 = new List<Drawing.PointF>();
            var pts2 = new List<Drawing.PointF>();
            // Each tag is resolved as a double and narrowed to float; source and destination
            // points are built in step, so pts1[i] maps to pts2[i].
            for (int i = 0; i < config.PointCount; i++)
            {
                var srcX = Ralvero.Common.Data.DoubleMixIn.ToFloat(this.GetObject<double>(config.SrcXs[i]));
                var srcY = Ralvero.Common.Data.DoubleMixIn.ToFloat(this.GetObject<double>(config.SrcYs[i]));
                pts1.Add(new Drawing.PointF(srcX, srcY));
                var destX = Ralvero.Common.Data.DoubleMixIn.ToFloat(this.GetObject<double>(config.DestXs[i]));
                var destY = Ralvero.Common.Data.DoubleMixIn.ToFloat(this.GetObject<double>(config.DestYs[i]));
                pts2.Add(new Drawing.PointF(destX, destY));
            }
            var dest = Action(img, pts1, pts2);
            taskResult.Images.Add("", dest);
        }

        /// <summary>
        /// The matrix is disposed when the using block ends. The returned image is newly allocated
        /// and is not disposed here, so the caller must release it.
        /// </summary>
        public static IplImage Action(IplImage srcImg, List<Drawing.PointF> srcPts, List<Drawing.PointF> destPts)
        {
            var pts1 = CreatePts(srcPts);
            var pts2 = CreatePts(destPts);
            using (var trns = Cv.GetAffineTransform(pts1, pts2))
            {
                // The output matches the source in size, depth and channel count, so parts warped
                // outside that frame are cut off.
                var ret = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
                Cv.WarpAffine(srcImg, ret, trns);
                return ret;
            }

        }

        /// <summary>
        /// Pads a copy of the list to three points, because GetAffineTransform needs exactly three
        /// pairs; the caller's list is left unchanged. Both lists are padded by the same rules, so
        /// with one pair the three pairs share a single offset, and the warp is a pure translation
        /// from the source point to the destination point.
        /// </summary>
        static CvPoint2D32f[] CreatePts(List<Drawing.PointF> pts)
        {
            var pts1 = pts.ToList();
            if (pts1.Count < 2)
            {
                // With a single point, the second point is derived from the first with GetOffset
                // and the fixed (100, 0).
                Drawing.PointF pt = pts1[0].GetOffset(new Drawing.PointF(100, 0));
                pts1.Add(pt);
            }
            if (pts1.Count < 3)
            {
                // The third point comes from the first-to-second vector with 90 added to its
                // angle. This puts it at a right angle to the segment from the first point, so two
                // pairs give a warp without shear.
                AngleRadius vec = pts1[1].GetDif(pts1[0]).ToAngleRadius();
                vec.Angle += 90;
                var pt = pts1[0].GetOffset(vec.ToPointF());
                pts1.Add(pt);
            }
            return pts1.ToArray(x => x.ToCvPoint2D32f());
        }
    }
}
