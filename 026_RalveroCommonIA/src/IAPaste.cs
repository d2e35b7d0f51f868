/*
 * Draws one or more images onto a copy of a source image, either placed at a point with rotation
 * or copied through a mask. IAPasteTaskConfig persists the image keys and the X, Y and Angle tags
 * and lists the tasks they depend on, including the mask only when one is set. IAPasteTask reads
 * each input as an indexed list, lines the lists up by index, fills gaps from the lowest index,
 * and then picks one of two Action forms depending on whether a mask key is given. The public
 * Action overloads paste a single image at a point without rotation.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Ralvero.Common.Data;

using OpenCvSharp;
using OpenCvSharp.CPlusPlus;

namespace Ralvero.Common.IA
{
    using Interpolation = OpenCvSharp.Interpolation; // not Ralvero.Common's Interpolation class
    [System.ComponentModel.TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IAPasteTaskConfig : IATaskConfigBase
    {
        #region 設定項目

        public string SrcImgKey { get; set; }
        public string PasteImgKey { get; set; }
        public string MaskImgKey { get; set; }
        public IAIntTag X { get; set; }
        public IAIntTag Y { get; set; }
        public IADoubleTag Angle { get; set; }

        #endregion

        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini)) { return false; }

            // Absent entries give empty image keys and a zero position and angle.
            SrcImgKey = ini.GetValue<string>("SrcImgKey", "");
            PasteImgKey = ini.GetValue<string>("PasteImgKey", "");
            MaskImgKey = ini.GetValue<string>("MaskImgKey", "");
            X = ini.GetValue<IAIntTag>("X", new IAIntTag(0));
            Y = ini.GetValue<IAIntTag>("Y", new IAIntTag(0));
            Angle = ini.GetValue<IADoubleTag>("Angle", new IADoubleTag(0));

            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) { return false; }

            ini.SetValue<string>("SrcImgKey", SrcImgKey);
            ini.SetValue<string>("PasteImgKey", PasteImgKey);
            ini.SetValue<string>("MaskImgKey", MaskImgKey);
            ini.SetValue<IAIntTag>("X", X);
            ini.SetValue<IAIntTag>("Y", Y);
            ini.SetValue<IADoubleTag>("Angle", Angle);

            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAPasteTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                var result = base.UsedTaskKeys;
                result.AddRange(this.UsedImageTaskKeys);

                // A tag adds its task keys only when its Key is non-empty.
                if (X.Key.Any())
                {
                    result.AddRange(X.TaskKeys);
                }
                if (Y.Key.Any())
                {
                    result.AddRange(Y.TaskKeys);
                }
                if (Angle.Key.Any())
                {
                    result.AddRange(Angle.TaskKeys);
                }

                return result;
            }
        }

        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var result = base.UsedImageTaskKeys;
                result.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                result.AddRange(IAResult.KeyToTaskKeys(PasteImgKey));
                // A blank mask key adds no dependency, which matches the unmasked mode that
                // ActionInner picks for it.
                if (!MaskImgKey.IsNullOrWhiteSpace())
                {
                    result.AddRange(IAResult.KeyToTaskKeys(MaskImgKey));
                }
                return result;
            }
        }

        #region 説明表示用

        [System.ComponentModel.Browsable(false)]
        public override string Name { get { return ResStr(1); } }

        private static string ResStr(int no) { return Program.ResStr.Get("IAPasteTask", no); }

        #endregion

        public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
    }

    public class IAPasteTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var cfg = configBase as IAPasteTaskConfig;

            IplImage srcImg = GetImage(cfg.SrcImgKey);
            // Paste images, masks and values come as lists keyed by index, so a single task can
            // drive several pastes.
            SortedList<int, IplImage> pasteImgs = GetImages(cfg.PasteImgKey);
            SortedList<int, IplImage> maskImgs = cfg.MaskImgKey.IsNullOrWhiteSpace() ? null : GetImages(cfg.MaskImgKey);
            SortedList<int, int> xs = GetObjects<int>(cfg.X);
            SortedList<int, int> ys = GetObjects<int>(cfg.Y);
            SortedList<int, double> angles = GetObjects<double>(cfg.Angle);

            if (maskImgs != null)
            {
                // The masked path ignores positions, so any non-zero X or Y is rejected rather
                // than silently dropped; paste and mask images are laid over the source at its
                // origin.
                if (!xs.Values.All(0) || !ys.Values.All(0))
                {
                    throw Exceptions.ArgumentInvalid("MaskImgKey!=null and (X!=0 or Y!=0)");
                }
            }

            // Every index that appears in any list is collected here and then passed through
            // RemoveOverlap.
            var noList = pasteImgs.Keys.ToList();
            if (maskImgs != null)
            {
                noList.AddRange(maskImgs.Keys.ToList());
            }
            noList.AddRange(xs.Keys.ToList());
            noList.AddRange(ys.Keys.ToList());
            noList.AddRange(angles.Keys);
            noList = noList.RemoveOverlap();
            // If the paste images, the masks in masked mode, X or Y have no entries, nothing is
            // pasted and the result is an unchanged copy of the source; an empty angle list does
            // not stop pasting.
            if (pasteImgs.Keys.IsNullOrEmpty())
            {
                noList.Clear();
            }
            if (maskImgs != null && maskImgs.Keys.IsNullOrEmpty())
            {
                noList.Clear();
            }
            if (xs.Keys.IsNullOrEmpty())
            {
                noList.Clear();
            }
            if (ys.Keys.IsNullOrEmpty())
            {
                noList.Clear();
            }

            // Missing entries copy the lowest index's value: with paste images {0: A, 1: B}, X {0:
            // 10}, Y {0: 20, 1: 30} and no angles, index 1 gets X 10, both angles become 0 through
            // FirstOrDefault, and A and B are drawn at (10, 20) and (10, 30).
            foreach (var no in noList)
            {
                if (!pasteImgs.ContainsKey(no))
                {
                    pasteImgs.Add(no, pasteImgs.First().Value);
                }
                if (maskImgs != null)
                {
                    if (!maskImgs.ContainsKey(no))
                    {
                        maskImgs.Add(no, maskImgs.FirstOrDefault().Value);
                    }
                }
                if (!xs.ContainsKey(no))
                {
                    xs.Add(no, xs.First().Value);
                }
                if (!ys.ContainsKey(no))
                {
                    ys.Add(no, ys.First().Value);
                }
                if (!angles.ContainsKey(no))
                {
                    angles.Add(no, angles.FirstOrDefault().Value);
                }
            }

            // Positions and images follow the order of noList, so a later index is drawn over an
            // earlier one where they overlap.
            var locations = noList.Select(no => new CvPoint(xs[no], ys[no])).ToList();

            IplImage destImg;
            if (maskImgs == null)
            {
                destImg = Action(srcImg, noList.Select(no => pasteImgs[no]).ToList(), locations, noList.Select(no => angles[no]).ToList());
            }
            else
            {
                destImg = Action(srcImg, noList.Select(no => pasteImgs[no]).ToList(), noList.Select(no => maskImgs[no]).ToList());
            }
            taskResult.Images.Add("", destImg);
        }

        public static IplImage Action(IplImage srcImg, IplImage pasteImg, System.Drawing.Point location)
        {
            return Action(srcImg, pasteImg, location.ToCvPoint());
        }

        public static IplImage Action(IplImage srcImg, IplImage pasteImg, CvPoint location)
        {
            // new double[1] holds a single zero angle, so the image is placed unrotated with its
            // top-left corner at location.
            return Action(srcImg, new IplImage[] { pasteImg }, new CvPoint[] { location }, new double[1]);
        }

        static IplImage Action(IplImage srcImg, IList<IplImage> pasteImgs, IList<CvPoint> locations, IList<double> angles)
        {
            // Pasting draws into a clone, leaving srcImg unchanged.
            var dstImg = srcImg.Clone();

            foreach (var no in pasteImgs.Indexes())
            {
                using (var matrix = new System.Drawing.Drawing2D.Matrix())
                {
                    // Translate followed by RotateAt, both in GDI+'s default prepend order, first
                    // rotates the paste image about its own centre and then moves it by the
                    // location.
                    matrix.Translate(locations[no].X, locations[no].Y);
                    // GDI+ angles turn clockwise on y-down images, so the sign flip makes a
                    // positive Angle turn counter-clockwise as seen on screen.
                    matrix.RotateAt(angles[no].ToFloat() * -1, pasteImgs[no].Size.Center().ToPoint());
                    using (var cvMat = matrix.ToCvMat())
                    {
                        // Without FillOutliers, WarpAffine leaves destination pixels outside the
                        // warped paste image as they were, so the source shows around it.
                        Cv.WarpAffine(pasteImgs[no], dstImg, cvMat, Interpolation.NearestNeighbor);
                    }
                }
            }

            return dstImg;
        }

        static IplImage Action(IplImage srcImg, IList<IplImage> pasteImgs, IList<IplImage> maskImgs)
        {
            var dstImg = srcImg.Clone();

            foreach (var no in pasteImgs.Indexes())
            {
                // Copy writes paste pixels only where the mask is non-zero, at the same
                // coordinates, so the paste image, the mask and the source must all share one
                // size.
                pasteImgs[no].Copy(dstImg, maskImgs[no]);
            }
            

            return dstImg;
        }

    }
}
