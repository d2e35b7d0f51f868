/*
 * Shifts an image so that a chosen source point lands on a chosen destination point.
 * IAMoveTaskConfig holds the image key and four tag-valued coordinates, reads and writes them in
 * INI after the base settings, and reports which earlier tasks it depends on; CreateTask pairs it
 * with IAMoveTask. At run time IAMoveTask resolves the image and the coordinates, then hands them
 * to the static Action, which can also be called on its own. Areas the shift leaves uncovered are
 * painted with OutlierColor.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Drawing;

using Ralvero.Common.Data;

using OpenCvSharp;
using OpenCvSharp.CPlusPlus;

namespace Ralvero.Common.IA
{
    using Interpolation = OpenCvSharp.Interpolation; // not Ralvero.Common's Interpolation class
    [System.ComponentModel.TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IAMoveTaskConfig : IATaskConfigBase
    {
        #region 設定項目

        public string SrcImgKey { get; set; }
        public IAIntTag SrcX { get; set; }
        public IAIntTag SrcY { get; set; }
        public IAIntTag DestX { get; set; }
        public IAIntTag DestY { get; set; }
        public System.Drawing.Color OutlierColor { get; set; }

        #endregion

        protected override bool ReadInner(IniBase ini)
        {
            // Base settings are read first; if that fails, this config's fields are left as they
            // were and false is passed on.
            if (!base.ReadInner(ini)) { return false; }

            // Missing entries fall back to an empty image key, zero coordinates and black for the
            // uncovered area.
            SrcImgKey = ini.GetValue<string>("SrcImgKey", "");
            SrcX = ini.GetValue<IAIntTag>("SrcX", new IAIntTag(0));
            SrcY = ini.GetValue<IAIntTag>("SrcY", new IAIntTag(0));
            DestX = ini.GetValue<IAIntTag>("DestX", new IAIntTag(0));
            DestY = ini.GetValue<IAIntTag>("DestY", new IAIntTag(0));
            OutlierColor = ini.GetValue<System.Drawing.Color>("OutlierColor", System.Drawing.Color.Black);

            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) { return false; }

            ini.SetValue<string>("SrcImgKey", SrcImgKey);
            ini.SetValue<IAIntTag>("SrcX", SrcX);
            ini.SetValue<IAIntTag>("SrcY", SrcY);
            ini.SetValue<IAIntTag>("DestX", DestX);
            ini.SetValue<IAIntTag>("DestY", DestY);
            ini.SetValue<System.Drawing.Color>("OutlierColor", OutlierColor);

            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAMoveTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                var result = base.UsedTaskKeys;
                result.AddRange(this.UsedImageTaskKeys);

                // A tag adds its task keys only when its Key has characters; an empty Key adds
                // nothing.
                if (SrcX.Key.Any())
                {
                    result.AddRange(SrcX.TaskKeys);
                }
                if (SrcY.Key.Any())
                {
                    result.AddRange(SrcY.TaskKeys);
                }
                if (DestX.Key.Any())
                {
                    result.AddRange(DestX.TaskKeys);
                }
                if (DestY.Key.Any())
                {
                    result.AddRange(DestY.TaskKeys);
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
                return result;
            }
        }

        #region 説明表示用

        [System.ComponentModel.Browsable(false)]
        public override string Name { get { return ResStr(1); } }

        private static string ResStr(int no) { return Program.ResStr.Get("IAMoveTask", no); }

        #endregion

        public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
    }

    public class IAMoveTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var cfg = configBase as IAMoveTaskConfig;

            IplImage srcImg = GetImage(cfg.SrcImgKey);
            // GetObject<int> turns each tag into the number used for this run.
            int srcX = GetObject<int>(cfg.SrcX);
            int srcY = GetObject<int>(cfg.SrcY);
            int destX = GetObject<int>(cfg.DestX);
            int destY = GetObject<int>(cfg.DestY);

            IplImage destImg = Action(srcImg, srcX, srcY, destX, destY, cfg.OutlierColor);
            // The shifted image is stored under the empty key of this task's images.
            taskResult.Images.Add("", destImg);
        }

        public static IplImage Action(IplImage srcImg, int srcX, int srcY, int destX, int destY, Color outlierColor)
        {
            return Skin.Dispose(
                dis =>
                {
                    // The shift is destination minus source: source (10, 20) and destination (15,
                    // 5) give offset (5, -15), and equal points give (0, 0).
                    var offset = new CvPoint(destX - srcX, destY - srcY);
                    // Only mat goes to dis; dstImg is returned to the caller and so is left out of
                    // it.
                    var mat = dis.Add(offset.GetOffsetMatrix());
                    // The output keeps the source's size, depth and channel count, so content
                    // shifted past the edge is cut off.
                    var dstImg = new IplImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
                    // Linear interpolation blends neighbours only for non-integer positions;
                    // FillOutliers makes every output pixel whose source lies outside srcImg take
                    // outlierColor instead of keeping its freshly allocated value.
                    Cv.WarpAffine(srcImg, dstImg, mat, Interpolation.Linear | Interpolation.FillOutliers, outlierColor.ToCvColor());

                    return dstImg;
                }
            );
        }

    }
}
