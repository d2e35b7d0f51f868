/*
 * Computes the intensity centroid of one image and publishes it as the X and Y objects of the task
 * result. The config persists the source key and a binary flag through an IniFlow that serves both
 * reading and writing. The task calls Cv.Moments and divides the first-order spatial moments by
 * the zeroth. It falls back to the center of the image's bounding rectangle when the computed
 * point comes out as zero.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.ComponentModel;
using OpenCvSharp;
using Ralvero.Common.Data;
namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IAGravityTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }

        public bool IsBinary { get; set; }

        /// <summary>
        /// Each call builds a fresh flow bound to this instance. The flow lists every persisted
        /// property with its default once, so Read and Write use the same keys and defaults.
        /// </summary>
        private IniFlow<IAGravityTaskConfig> CreateFlow()
        {
            var ini = new IniFlow<IAGravityTaskConfig>(this);
            ini.Add(x=>x.SrcImgKey, "");
            ini.Add(x=>x.IsBinary, false);
            return ini;
        }
        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not())
                return false;
            // The base's fields are read first, and a false result skips the flow.
            return CreateFlow().Read(ini);
        }
        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not())
                return false;
            return CreateFlow().Write(ini,all);
        }

        public override IATaskBase CreateTask()
        {
            return new IAGravityTask();
        }
        public override List<string> UsedTaskKeys
        {
            get
            {
                var list = base.UsedTaskKeys;
                list.AddRange(UsedImageTaskKeys);
                return list;
            }
        }
        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var list = base.UsedImageTaskKeys;
                list.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                return list;
            }
        }
        [Browsable(false)]
        public override string Name { get { return "重心計算"; } }

        public override IATaskCategory Category
        {
            get { return IATaskCategory.ImageCalc; }
        }
    }
    public class IAGravityTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IAGravityTaskConfig;
            // The two float coordinates are stored as separate objects under X and Y.
            var point = Action(GetImage(config.SrcImgKey), config.IsBinary);
            taskResult.Objects.Add("X", point.X);
            taskResult.Objects.Add("Y", point.Y);
        }

        /// <summary>
        /// 輝度重心の計算
        /// </summary>
        /// <param name="srcImg">原画像</param>
        /// <param name="isBinary">バイナリー判定</param>
        /// <returns>中心座標</returns>
        public static PointF Action(IplImage srcImg, bool isBinary = false)
        {
            return CalcGravity(srcImg, isBinary);
        } // End Function Action

        internal static PointF CalcGravity(CvArr arr, bool isBinary = false)
        {
            CvMoments moments;
            // With isBinary true, OpenCV counts every nonzero pixel as 1. The centroid is then
            // that of the nonzero region, not weighted by brightness.
            Cv.Moments(arr, out moments, isBinary);
            var point = CalcGravity(moments);
            // The fallback runs whenever both coordinates satisfy Nearly0. That covers an image
            // whose m00 is near zero, and also a centroid that really lies at the origin.
            if (point.X.Nearly0() && point.Y.Nearly0())
            {
                // 重心は全体か０なら、領域の中央点を返す
                point = arr.BoundingRect().Center().ToPointF();
            }
            return point;
        } // End Function CalcGravity

        /// <summary>
        /// 輝度重心の計算
        /// </summary>
        /// <param name="moments">モーメント</param>
        /// <returns>中心座標</returns>
        private static PointF CalcGravity(CvMoments moments)
        {
            // m00 is the total intensity; m10 and m01 are the x- and y-weighted sums. Example: a
            // 3x1 row with values 0, 10 and 30 gives m00 = 40 and m10 = 70, so X = 1.75 and Y = 0.
            var m00 = Cv.GetSpatialMoment(moments, 0, 0);
            var m10 = Cv.GetSpatialMoment(moments, 1, 0);
            var m01 = Cv.GetSpatialMoment(moments, 0, 1);
            var poin = new PointF();
            // When m00 is near zero the point stays at (0,0), which the caller then treats as the
            // signal to use the bounding-rectangle center.
            if (m00.Nearly0().Not())
            {
                poin.X = (float)(m10 / m00);
                poin.Y = (float)(m01 / m00);
            }
            return poin;
        } // End Function CalcGravity
    }
}
