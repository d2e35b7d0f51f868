/*
 * Holds the settings for the center detection task and moves them to and from an ini. Most numeric
 * settings are IAIntTag or IABoolTag values, each of which can carry a Key. UsedTaskKeys adds the
 * tasks named in SrcImgKey, then walks the eight tagged settings and adds the task keys of each
 * tag whose Key is non-empty, so the project can see what this task depends on. CreateTask pairs
 * the config with IACenterDetectTask.
 */
using OpenCvSharp;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace Ralvero.Common.IA
{
    //////////////////////////////////////////////////************A************
    #region 中央検出画像書き込み用設定（生成中）
    // 中央検出画像書き込み用設定
    [TypeConverter(typeof(UI.CommentPropertyConverter))]
    public class IACenterDetectTaskConfig : IATaskConfigBase
    {
        #region プロパティ

        /// <summary>
        /// 画像データへのキー。IAResultのキー文法にしたがう。
        /// </summary>
        public string SrcImgKey { get; set; }

        // 検出の要否
        public IABoolTag CanDetect { get; set; }

        // 基準位置X
        public IAIntTag BaseCenterX { get; set; }

        // 基準位置Y
        public IAIntTag BaseCenterY { get; set; }

        // 検出範囲の半径
        public IAIntTag Size { get; set; }

        // 二値化のしきい値の下限
        public IAIntTag BinaryThreshold { get; set; }

        // 二値化のしきい値の上限
        public IAIntTag BinaryThreshold2 { get; set; }

        // 二値化のしきい値のタイプ
        public IAThresholdType BinaryThresholdType { get; set; }

        // オープニング処理の範囲（ノイズ除去用）
        public int OpenSize { get; set; }

        // 膨張処理の範囲（ノイズ除去用）
        public int DilateSize { get; set; }

        // 円形の検出の最小閾値。1:100%マッチ
        public double RoundnessThresholdMin { get; set; }

        // 検出する円の最小半径
        public IAIntTag MinRadius { get; set; }

        // 検出する円の最大半径
        public IAIntTag MaxRadius { get; set; }

        // 画像を生成するか
        public bool CanCreateImg { get; set; }

        // リトライ回数
        public int RetryCount { get; set; }

        // リトライ際の膨張処理の拡大幅
        public int RetryIncrementDilateSize { get; set; }

        /// <summary>
        /// Config読み込み。派生元の処理に加えてパラメータを読む。
        /// </summary>
        protected override bool ReadInner(Data.IniBase ini)
        {
            // Base fields are read first, and a failure there stops further reading.
            if (!base.ReadInner(ini)) { return false; }

            SrcImgKey = ini.GetValue("SrcImgKey", "");
            // Detection is on by default.
            CanDetect = ini.GetValue("CanDetect", new IABoolTag(true));
            // The defaults put the search center at (500, 500) with a radius of 100.
            BaseCenterX = ini.GetValue("BaseCenterX", new IAIntTag(500));
            BaseCenterY = ini.GetValue("BaseCenterY", new IAIntTag(500));
            Size = ini.GetValue("Size", new IAIntTag(100));
            // Both thresholds default to 128 with the Binary type. In IABinaryTask.Action the
            // Binary type uses only the first level, while the range types use both as lower and
            // upper bounds.
            BinaryThreshold = ini.GetValue("BinaryThreshold", new IAIntTag(128));
            BinaryThreshold2 = ini.GetValue("BinaryThreshold2", new IAIntTag(128));
            BinaryThresholdType = ini.GetValue("BinaryThresholdType", IAThresholdType.Binary);
            // The opening and dilation sizes both default to 1.
            OpenSize = ini.GetValue("OpenSize", 1);
            DilateSize = ini.GetValue("DilateSize", 1);
            // A candidate shape must score at least 0.75 by default.
            RoundnessThresholdMin = ini.GetValue("RoundnessThresholdMin", 0.75);
            // The radius defaults span 20 to 50. The two tags are read separately, so nothing here
            // keeps MinRadius at or below MaxRadius.
            MinRadius = ini.GetValue("MinRadius", new IAIntTag(20));
            MaxRadius = ini.GetValue("MaxRadius", new IAIntTag(50));
            // By default no image is generated, retries are off, and the dilation increment is 0.
            CanCreateImg = ini.GetValue("CanCreateImg", false);
            RetryCount = ini.GetValue("RetryCount", 0);
            RetryIncrementDilateSize = ini.GetValue("RetryIncrementDilateSize", 0);
            return true;
        }

        /// <summary>
        /// Config書き込み。派生元の処理に加えてパラメータを書く。
        /// </summary>
        protected override bool WriteInner(Data.IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) { return false; }

            // Uses the same key names as ReadInner, and tag values are passed to SetValue whole.
            ini.SetValue("SrcImgKey", SrcImgKey);
            ini.SetValue("CanDetect", CanDetect);
            ini.SetValue("BaseCenterX", BaseCenterX);
            ini.SetValue("BaseCenterY", BaseCenterY);
            ini.SetValue("Size", Size);
            ini.SetValue("BinaryThreshold", BinaryThreshold);
            ini.SetValue("BinaryThreshold2", BinaryThreshold2);
            ini.SetValue("BinaryThresholdType", BinaryThresholdType);
            ini.SetValue("OpenSize", OpenSize);
            ini.SetValue("DilateSize", DilateSize);
            ini.SetValue("RoundnessThresholdMin", RoundnessThresholdMin);
            ini.SetValue("MinRadius", MinRadius);
            ini.SetValue("MaxRadius", MaxRadius);
            ini.SetValue("CanCreateImg", CanCreateImg);
            ini.SetValue("RetryCount", RetryCount);
            ini.SetValue("RetryIncrementDilateSize", RetryIncrementDilateSize);
            return true;
        }

        /// <summary>
        /// No checks are made here, so radius order and negative sizes are not rejected.
        /// </summary>
        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IACenterDetectTask();
        }

        /// <summary>
        /// プロジェクト内で使用するキーを列挙する。
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                // Starts from the base keys plus the image keys, then adds each tagged setting's
                // task keys. Duplicates are not removed, so a task named by several tags appears
                // several times.
                var ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
                // Only tags with a non-empty Key contribute their TaskKeys.
                if (CanDetect.Key.Any())
                {
                    ret.AddRange(CanDetect.TaskKeys);
                }
                if (BaseCenterX.Key.Any())
                {
                    ret.AddRange(BaseCenterX.TaskKeys);
                }
                if (BaseCenterY.Key.Any())
                {
                    ret.AddRange(BaseCenterY.TaskKeys);
                }
                if (Size.Key.Any())
                {
                    ret.AddRange(Size.TaskKeys);
                }
                if (BinaryThreshold.Key.Any())
                {
                    ret.AddRange(BinaryThreshold.TaskKeys);
                }
                if (BinaryThreshold2.Key.Any())
                {
                    ret.AddRange(BinaryThreshold2.TaskKeys);
                }
                if (MinRadius.Key.Any())
                {
                    ret.AddRange(MinRadius.TaskKeys);
                }
                if (MaxRadius.Key.Any())
                {
                    ret.AddRange(MaxRadius.TaskKeys);
                }
                // Plain settings such as BinaryThresholdType, OpenSize, RoundnessThresholdMin and
                // RetryCount have no Key and never add dependencies.
                return ret;
            }
        }

        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var ret = base.UsedImageTaskKeys;
                // Adds the tasks named in SrcImgKey under IAResult's key syntax.
                ret.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                return ret;
            }
        }

        /// <summary>
        /// Hidden from the property grid; the name is entry 1 of the IACenterDetectTask resource
        /// table.
        /// </summary>
        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }

        static string ResStr(int no)
        {
            return Program.ResStr.Get("IACenterDetectTask", no);
        }

        /// <summary>
        /// Listed with the image calculation tasks.
        /// </summary>
        public override IATaskCategory Category { get { return IATaskCategory.ImageCalc; } }
        #endregion
    }
    #endregion


    //////////////////////////////////////////////////************B************



    //////////////////////////////////////////////////************C************



    //////////////////////////////////////////////////************D************


    //////////////////////////////////////////////////************E************


    //////////////////////////////////////////////////************F************


    //////////////////////////////////////////////////************G************


    //////////////////////////////////////////////////************H************


    //////////////////////////////////////////////////************I************


    //////////////////////////////////////////////////************J************


    //////////////////////////////////////////////////************K************


    //////////////////////////////////////////////////************L************



    //////////////////////////////////////////////////************n************


    //////////////////////////////////////////////////************O************


    //////////////////////////////////////////////////************p************


    //////////////////////////////////////////////////************Q************


    //////////////////////////////////////////////////************R************


    //////////////////////////////////////////////////************S************


    //////////////////////////////////////////////////************T************


    //////////////////////////////////////////////////************U************



    //////////////////////////////////////////////////************v************


    //////////////////////////////////////////////////************W************


    //////////////////////////////////////////////////************X************


    //////////////////////////////////////////////////************Y************


    //////////////////////////////////////////////////************Z************


    //////////////////////////////////////////////////************その他の名前************
}
