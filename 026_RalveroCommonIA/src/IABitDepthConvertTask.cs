/*
 * Converts an image to another bit depth as a pipeline task. IABitDepthConvertTaskConfig stores
 * the source image key, the target depth and a parallel count in an ini, reports which other tasks
 * it reads from, and creates IABitDepthConvertTask. At run time ActionInner looks up the source
 * image, lets IAParallelTask.Action run the static Action on each piece, and stores the assembled
 * image under the empty key.
 */
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.ComponentModel;


namespace Ralvero.Common.IA
{
    //////////////////////////////////////////////////////////A

    /// <summary>
    /// ビットデプス変換の設定。
    /// </summary>
    [TypeConverter(typeof(UI.CommentPropertyConverter))]
    public class IABitDepthConvertTaskConfig : IATaskConfigBase
    {
        #region プロパティ

        /// <summary>
        /// 元画像データへのキー。IAResultのキー文法にしたがう。
        /// </summary>
        public string SrcImgKey { get; set; }

        /// <summary>
        /// ビットデプス。
        /// </summary>
        public BitDepth Depth { get; set; }
        
        /// <summary>
        /// 並列処理数。例えば2を指定すると左右２分割して処理して合成する。
        /// </summary>
        public int ParallelCount { get; set; }

        /// <summary>
        /// Config読み込み。派生元の処理に加えてパラメータを読む。
        /// </summary>
        protected override bool ReadInner(Data.IniBase ini)
        {
            // Base fields are read first, and a failure there stops reading. Missing keys fall
            // back to an empty source key, 8-bit unsigned depth and a parallel count of 1.
            if (!base.ReadInner(ini)) { return false; }

            SrcImgKey = ini.GetValue("SrcImgKey", "");
            Depth = ini.GetValue("Depth", BitDepth.U8);
            ParallelCount = ini.GetValue("ParallelCount", 1);

            return true;
        }

        /// <summary>
        /// Config書き込み。派生元の処理に加えてパラメータを書く。
        /// </summary>
        protected override bool WriteInner(Data.IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) { return false; }

            // Uses the same key names that ReadInner reads.
            ini.SetValue("SrcImgKey", SrcImgKey);
            ini.SetValue("Depth", Depth);
            ini.SetValue("ParallelCount", ParallelCount);
            return true;
        }

        /// <summary>
        /// None of the three values is checked.
        /// </summary>
        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IABitDepthConvertTask();
        }

        /// <summary>
        /// プロジェクト内で使用するキーを列挙する。
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                // The image keys are added to the base list, so every task named in SrcImgKey also
                // counts as a general dependency.
                var ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
                return ret;
            }
        }

        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var ret = base.UsedImageTaskKeys;
                // KeyToTaskKeys extracts the task names that SrcImgKey refers to.
                ret.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                return ret;
            }
        }

        /// <summary>
        /// Hidden from the property grid; the display name is entry 1 of the IABitDepthConvertTask
        /// resource table.
        /// </summary>
        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }

        static string ResStr(int no)
        {
            return Program.ResStr.Get("IABitDepthConvertTask", no);
        }

        public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
        #endregion
    }



    //////////////////////////////////////////////////////////B



    //////////////////////////////////////////////////////////C



    //////////////////////////////////////////////////////////D


    //////////////////////////////////////////////////////////E


    //////////////////////////////////////////////////////////F


    //////////////////////////////////////////////////////////G


    //////////////////////////////////////////////////////////H


    //////////////////////////////////////////////////////////I


    //////////////////////////////////////////////////////////J


    //////////////////////////////////////////////////////////K

    /// <summary>
    /// ビットデプス変換
    /// </summary>
    public class IABitDepthConvertTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IABitDepthConvertTaskConfig;
            var srcImg = GetImage(config.SrcImgKey);
            // Each sub-image from IAParallelTask.Action is passed to the static Action, which
            // returns a new image for it; config.Depth is the same for every piece.
            var destImg = IAParallelTask.Action(
                srcImg,
                config.ParallelCount,
                subSrcImg => Action(subSrcImg, config.Depth)
                );

            // Stored under the empty key as this task's output.
            taskResult.Images.Add("", destImg);
        }

        public static IplImage Action(IplImage srcImg, BitDepth depth)
        {
            // Same size and channel count; only the depth changes.
            var destImg = Cv.CreateImage(srcImg.Size, depth, srcImg.ElemChannels);
            // ConvertScale with its default scale of 1 and shift of 0 converts values numerically,
            // rounding and saturating when the target range is narrower. For example, a 16-bit
            // value of 300 becomes 255 in U8, and a float 0.6 becomes 1.
            srcImg.ConvertScale(destImg);
            return destImg;
        }
    }



    //////////////////////////////////////////////////////////L



    //////////////////////////////////////////////////////////n


    //////////////////////////////////////////////////////////O


    //////////////////////////////////////////////////////////p


    //////////////////////////////////////////////////////////Q


    //////////////////////////////////////////////////////////R


    //////////////////////////////////////////////////////////S


    //////////////////////////////////////////////////////////T


    //////////////////////////////////////////////////////////U



    //////////////////////////////////////////////////////////v


    //////////////////////////////////////////////////////////W


    //////////////////////////////////////////////////////////X


    //////////////////////////////////////////////////////////Y


    //////////////////////////////////////////////////////////Z


    //////////////////////////////////////////////////////////その他の名前
}
