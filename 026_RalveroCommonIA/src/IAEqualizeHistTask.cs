/*
 * Equalizes the histogram of an image taken from another task's result. For images with three or
 * more channels only the brightness is equalized. The image is converted from BGR to YCrCb, the Y
 * plane is equalized, and the planes are merged and converted back, which spreads contrast without
 * equalizing each colour channel separately. Images with fewer channels are equalized directly
 * into a new image of the same format.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAEqualizeHistTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini)) return false;
            SrcImgKey = ini.GetValue("SrcImgKey", "");
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) return false;
            ini.SetValue("SrcImgKey", SrcImgKey);
            return true;
        }

        public override void Validate() { }

        public override IATaskBase CreateTask() { return new IAEqualizeHistTask(); }

        public override List<string> UsedTaskKeys
        {
            get
            {
                List<string> ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
                return ret;
            }
        }

        /// <summary>
        /// The source image key is the only image dependency. UsedTaskKeys folds this list into the
        /// full dependency list.
        /// </summary>
        public override List<string> UsedImageTaskKeys
        {
            get
            {
                List<string> ret = base.UsedImageTaskKeys;
                ret.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                return ret;
            }
        }

        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }

        static string ResStr(int no)
        {
            return QuadaTor.Program.ResStr.Get("IAEqualizeHistTask", no);
        }

        public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
    }

    public class IAEqualizeHistTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            IAEqualizeHistTaskConfig config = configBase as IAEqualizeHistTaskConfig;
            // The main result image is the equalized copy; the source image is not modified.
            IplImage img = Action(GetImage(config.SrcImgKey));
            taskResult.Images.Add("", img);
        }

        /// <summary>
        /// Action is static, so other code can call it without a task. The caller owns the returned
        /// image.
        /// </summary>
        public static IplImage Action(IplImage srcImg)
        {
            if (srcImg.ElemChannels >= 3)
            {
                // Temporary images registered with dis.Add are owned by the Dispose helper. The
                // returned bgr image is created without dis.Add so that it outlives the lambda.
                return Skin.Dispose<IplImage>(dis =>
               {
                   // BGR->YCrCb
                   IplImage ycbcr = dis.Add(Cv.CreateImage(srcImg.Size, srcImg.Depth, 3));
                   srcImg.CvtColor(ycbcr, ColorConversion.BgrToYCrCb);
                   // Y分離
                   IplImage y = dis.Add(Cv.CreateImage(ycbcr.Size, ycbcr.Depth, 1));
                   IplImage cr = dis.Add(Cv.CreateImage(ycbcr.Size, ycbcr.Depth, 1));
                   IplImage cb = dis.Add(Cv.CreateImage(ycbcr.Size, ycbcr.Depth, 1));
                   // The fourth output is null because the YCrCb image has only three planes.
                   ycbcr.Split(y, cr, cb, null);
                   // ヒストグラム
                   y.EqualizeHist(y);
                   // チャンネルまとめ
                   ycbcr.Merge(y, cr, cb, null);
                   // YCrCb->BGR
                   IplImage bgr = Cv.CreateImage(srcImg.Size, srcImg.Depth, 3);
                   Cv.CvtColor(ycbcr, bgr, ColorConversion.YCrCbToBgr);
                   return bgr;
               });
            }
            else
            {
                IplImage o = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
                srcImg.EqualizeHist(o);
                return o;
            }
        }
    }
}
