/*
 * Warps a source image by the perspective transform that carries four configured source corners
 * onto four destination corners, drawing the result over a copy of a base image. The config stores
 * each corner's X and Y as separate value tags in four lists of four slots, shows them in the
 * property grid one slot per property, and saves and loads them with the two image keys through an
 * IniFlow. At run time the task resolves both images and all sixteen coordinate tags to floats and
 * pairs them into point lists. It passes these to the static Action, and the returned image is
 * stored under an empty result key.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using System.ComponentModel;
using Ralvero.Common.UI;
using OpenCvSharp;
using System.Drawing;

namespace Ralvero.Common.IA
{
    using Interpolation = OpenCvSharp.Interpolation; // not Ralvero.Common's Interpolation class
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAComplexPerspectiveTransformTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }
        public string DestBaseImgKey { get; set; }

        /// <summary>
        /// Corner i is (SrcCornerXs[i], SrcCornerYs[i]), and likewise for the destination lists;
        /// the lists are hidden from the grid, which edits them through the per-corner properties
        /// below.
        /// </summary>
        [Browsable(false)]
        public FixedList<IADoubleTag> SrcCornerXs { get; private set; }
        [Browsable(false)]
        public FixedList<IADoubleTag> SrcCornerYs { get; private set; }
        [Browsable(false)]
        public FixedList<IADoubleTag> DestCornerXs { get; private set; }
        [Browsable(false)]
        public FixedList<IADoubleTag> DestCornerYs { get; private set; }

        /// <summary>
        /// Each of the sixteen corner properties forwards to one slot of a list, so assigning a
        /// property replaces the tag that CreateFlow, UsedTaskKeys and the task later read from
        /// that list.
        /// </summary>
        public IADoubleTag SrcCorner0X
        {
            get { return SrcCornerXs[0]; }
            set { SrcCornerXs[0] = value; }
        }
        public IADoubleTag SrcCorner0Y
        {
            get { return SrcCornerYs[0]; }
            set { SrcCornerYs[0] = value; }
        }
        public IADoubleTag SrcCorner1X
        {
            get { return SrcCornerXs[1]; }
            set { SrcCornerXs[1] = value; }
        }
        public IADoubleTag SrcCorner1Y
        {
            get { return SrcCornerYs[1]; }
            set { SrcCornerYs[1] = value; }
        }
        public IADoubleTag SrcCorner2X
        {
            get { return SrcCornerXs[2]; }
            set { SrcCornerXs[2] = value; }
        }
        public IADoubleTag SrcCorner2Y
        {
            get { return SrcCornerYs[2]; }
            set { SrcCornerYs[2] = value; }
        }
        public IADoubleTag SrcCorner3X
        {
            get { return SrcCornerXs[3]; }
            set { SrcCornerXs[3] = value; }
        }
        public IADoubleTag SrcCorner3Y
        {
            get { return SrcCornerYs[3]; }
            set { SrcCornerYs[3] = value; }
        }

        public IADoubleTag DestCorner0X
        {
            get { return DestCornerXs[0]; }
            set { DestCornerXs[0] = value; }
        }
        public IADoubleTag DestCorner0Y
        {
            get { return DestCornerYs[0]; }
            set { DestCornerYs[0] = value; }
        }
        public IADoubleTag DestCorner1X
        {
            get { return DestCornerXs[1]; }
            set { DestCornerXs[1] = value; }
        }
        public IADoubleTag DestCorner1Y
        {
            get { return DestCornerYs[1]; }
            set { DestCornerYs[1] = value; }
        }
        public IADoubleTag DestCorner2X
        {
            get { return DestCornerXs[2]; }
            set { DestCornerXs[2] = value; }
        }
        public IADoubleTag DestCorner2Y
        {
            get { return DestCornerYs[2]; }
            set { DestCornerYs[2] = value; }
        }
        public IADoubleTag DestCorner3X
        {
            get { return DestCornerXs[3]; }
            set { DestCornerXs[3] = value; }
        }
        public IADoubleTag DestCorner3Y
        {
            get { return DestCornerYs[3]; }
            set { DestCornerYs[3] = value; }
        }

        public IAComplexPerspectiveTransformTaskConfig()
        {
            InitVar();
        }
        /// <summary>
        /// Builds four lists of four fresh tags each; the indexed properties and the task's loops
        /// read slots 0 to 3, so each list must hold four entries.
        /// </summary>
        private void InitVar()
        {
            var srcXs = new List<IADoubleTag>();
            srcXs.Initialize(_ => new IADoubleTag(), 4);
            SrcCornerXs = srcXs.AsFixed();
            var srcYs = new List<IADoubleTag>();
            srcYs.Initialize(_ => new IADoubleTag(), 4);
            SrcCornerYs = srcYs.AsFixed();
            var destXs = new List<IADoubleTag>();
            destXs.Initialize(_ => new IADoubleTag(), 4);
            DestCornerXs = destXs.AsFixed();
            var destYs = new List<IADoubleTag>();
            destYs.Initialize(_ => new IADoubleTag(), 4);
            DestCornerYs = destYs.AsFixed();
        }
        /// <summary>
        /// Registers the two image keys with empty defaults and the coordinate entries with a
        /// default tag of 0; Read and Write both go through this same set of entries.
        /// </summary>
        private IniFlow<IAComplexPerspectiveTransformTaskConfig> CreateFlow()
        {
            var ret = new IniFlow<IAComplexPerspectiveTransformTaskConfig>(this);
            ret.Add(x => x.SrcImgKey, "");
            ret.Add(x => x.DestBaseImgKey, "");
            for (int i = 0; i < SrcCornerXs.Count; i++) ret.Add(x => x.SrcCornerXs[i], new IADoubleTag(0));
            for (int i = 0; i < SrcCornerYs.Count; i++) ret.Add(x => x.SrcCornerYs[i], new IADoubleTag(0));
            for (int i = 0; i < DestCornerXs.Count; i++) ret.Add(x => x.DestCornerXs[i], new IADoubleTag(0));
            for (int i = 0; i < DestCornerYs.Count; i++) ret.Add(x => x.DestCornerYs[i], new IADoubleTag(0));
            return ret;
        }
        protected override bool ReadInner(IniBase ini)
        {
            // The lists are rebuilt with fresh tags before the base and flow reads, so reading
            // starts from new objects rather than those left by a previous read or edit.
            InitVar();
            if (!base.ReadInner(ini)) return false;
            return CreateFlow().Read(ini);
        }
        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) return false;
            return CreateFlow().Write(ini, all);
        }
        public override void Validate()
        {
        }
        public override IATaskBase CreateTask()
        {
            return new IAComplexPerspectiveTransformTask();
        }
        /// <summary>
        /// Collects the base keys, the image keys and, for each of the sixteen coordinate tags with
        /// a non-empty Key, that tag's TaskKeys; tags without a Key add nothing.
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                var taskKeys = base.UsedTaskKeys;
                taskKeys.AddRange(UsedImageTaskKeys);
                foreach (var coord in SrcCornerXs) if (coord.Key.Any()) taskKeys.AddRange(coord.TaskKeys);
                foreach (var coord in SrcCornerYs) if (coord.Key.Any()) taskKeys.AddRange(coord.TaskKeys);
                foreach (var coord in DestCornerXs) if (coord.Key.Any()) taskKeys.AddRange(coord.TaskKeys);
                foreach (var coord in DestCornerYs) if (coord.Key.Any()) taskKeys.AddRange(coord.TaskKeys);
                return taskKeys;
            }
        }
        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var taskKeys = base.UsedImageTaskKeys;
                taskKeys.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                taskKeys.AddRange(IAResult.KeyToTaskKeys(DestBaseImgKey));
                return taskKeys;
            }
        }
        [Browsable(false)]
        public override string Name { get { return "透視変換(複雑)"; } }
        public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
    }

    public class IAComplexPerspectiveTransformTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IAComplexPerspectiveTransformTaskConfig;

            var srcImg = GetImage(config.SrcImgKey);
            var destBaseImg = GetImage(config.DestBaseImgKey);

            // Each point pairs the X and Y tags at the same index, resolved through GetObject and
            // converted to float; source point i is mapped to destination point i, so corner order
            // must match between the two sets.
            var srcPts = new List<PointF>();
            for (int i = 0; i < 4; i++)
            {
                var x = GetObject(config.SrcCornerXs[i]).ToFloat();
                var y = GetObject(config.SrcCornerYs[i]).ToFloat();
                srcPts.Add(new PointF(x, y));
            }
            var destPts = new List<PointF>();
            for (int i = 0; i < 4; i++)
            {
                var x = GetObject(config.DestCornerXs[i]).ToFloat();
                var y = GetObject(config.DestCornerYs[i]).ToFloat();
                destPts.Add(new PointF(x, y));
            }

            var resultImage = Action(srcImg, destBaseImg, srcPts, destPts);

            taskResult.Images.Add("", resultImage);
        }
        public static IplImage Action(IplImage srcImg, IplImage destBaseImg, List<PointF> srcPts, List<PointF> destPts)
        {
            return Skin.Dispose(dis =>
            {
                // Both lists must hold exactly four points, the number the perspective transform
                // is computed from.
                if (srcPts.Count != 4) Exceptions.ArgumentInvalid();
                if (destPts.Count != 4) Exceptions.ArgumentInvalid();

                var srcCPoints = new List<CvPoint2D32f>();
                for (int i = 0; i < 4; i++) srcCPoints.Add(new CvPoint2D32f(srcPts[i].X, srcPts[i].Y));
                var destCPoints = new List<CvPoint2D32f>();
                for (int i = 0; i < 4; i++) destCPoints.Add(new CvPoint2D32f(destPts[i].X, destPts[i].Y));

                // The 3×3 matrix maps each source point onto the destination point at the same
                // index; for example, if all four source corners equal their destination corners,
                // the matrix is the identity and the source is copied onto the base at its own
                // position. The matrix is passed to dis.Add, unlike the returned image.
                var mat = dis.Add(Cv.GetPerspectiveTransform(srcCPoints.ToArray(), destCPoints.ToArray()));
                // The base image is cloned so the caller's image is left unchanged and the warp
                // draws into the copy.
                var resultImg = destBaseImg.Clone();
                var interpolation = Interpolation.Linear;
                // Only the linear interpolation flag is passed, without a fill-outliers flag, so
                // destination pixels that map outside the source keep the cloned base image's
                // values.
                srcImg.WarpPerspective(resultImg, mat, interpolation);

                return resultImg;
            });
        }
    }
}
