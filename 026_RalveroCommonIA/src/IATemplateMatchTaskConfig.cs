/*
 * Holds the settings for a template-matching image task: the keys of the source, template and
 * optional mask images, the angle and zoom sweep ranges, a score threshold, the parallelism limits
 * and the two-phase search options. ReadInner loads each setting from an IniBase after the base
 * class has read its own part, and falls back to a default for any missing key. WriteInner writes
 * the same keys back. Validate brings the two phase-search counts into fixed ranges. UsedTaskKeys
 * and UsedImageTaskKeys collect the keys of other tasks that this configuration takes values or
 * images from, and CreateTask returns a new IATemplateMatchTask.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace Ralvero.Common.IA
{
    [System.ComponentModel.TypeConverterAttribute(typeof(CommentPropertyConverter))]
    public class IATemplateMatchTaskConfig : IATaskConfigBase
    {
        /// <summary>
        /// 基準画像のキー名
        /// </summary>
        public string SrcImgKey { get; set; }

        /// <summary>
        /// テンプレート画像のキー名
        /// </summary>
        public string PatternImgKey { get; set; }

        /// <summary>
        /// 基準マスク画像のキー名
        /// </summary>
        public string SrcMaskImgKey { get; set; }

        /// <summary>
        /// テンプレートマスク画像のキー名
        /// </summary>
        public string PatternMaskImgKey { get; set; }

        /// <summary>
        /// マッチング可能な画像を生成するか否か
        /// </summary>
        public bool CanCreateImg { get; set; }

        /// <summary>
        /// デバッグ用画像を生成するか否か
        /// </summary>
        public bool CanCreateDebugImg { get; set; }

        /// <summary>
        /// 最小回転角度
        /// </summary>
        public IADoubleTag AngleMin { get; set; }
        /// <summary>
        /// 最大回転角度
        /// </summary>
        public IADoubleTag AngleMax { get; set; }
        /// <summary>
        /// 回転ステップ
        /// </summary>
        public IADoubleTag AngleStep { get; set; }

        /// <summary>
        /// 最小ズーム率(%指定)
        /// </summary>
        public IAIntTag ZoomMin { get; set; }
        /// <summary>
        /// 最大ズーム率(%指定)
        /// </summary>
        public IAIntTag ZoomMax { get; set; }
        /// <summary>
        /// ズームステップ
        /// </summary>
        public IAIntTag ZoomStep { get; set; }

        /// <summary>
        /// 認識とみなす閾値（パーセント指定）
        /// </summary>
        public IAIntTag Threshold { get; set; }

        /// <summary>
        /// 最大並列実行数
        /// </summary>
        public int MaxDegreeOfParallelism { get; set; }

        /// <summary>
        /// 画素値の分散比（パーセント（0～100）指定）
        /// </summary>
        public IAIntTag VarianceRateMin { get; set; }

        /// <summary>
        /// テンプレートマッチングの手法
        /// </summary>
        public OpenCvSharp.MatchTemplateMethod Method { get; set; }


        /// <summary>
        /// 2段階探索法で検出するか否か
        /// </summary>
        public bool TwoPhaseSearch { get; set; }

        /// <summary>
        /// １段目探索の分割数
        /// </summary>
        public int PhaseOneDivisionValue { get; set; }

        /// <summary>
        /// ２段目探索の並列実行数||【範囲:1～64】 
        /// </summary>
        public int PhaseTwoParallelCount { get; set; }

        /// <summary>
        /// 検出順序
        /// </summary>
        public TemplateMatchDetectionOrder DetectionOrder { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            // The base class reads first; if it fails, none of this class's keys are read and the
            // whole read reports failure.
            if (!base.ReadInner(ini))
            {
                return false;
            }

            // A missing key becomes an empty string. An empty mask key later means no mask image,
            // because UsedImageTaskKeys skips blank mask keys.
            SrcImgKey = ini.GetValue<string>("SrcImgKey", "");
            PatternImgKey = ini.GetValue<string>("PatternImgKey", "");
            SrcMaskImgKey = ini.GetValue<string>("SrcMaskImgKey", "");
            PatternMaskImgKey = ini.GetValue<string>("PatternMaskImgKey", "");

            CanCreateImg = ini.GetValue<bool>("CanCreateImg", false);
            CanCreateDebugImg = ini.GetValue<bool>("CanCreateDebugImg", false);

            // The default angle range runs from 0 to 0 with a step of 5, and the default zoom
            // range runs from 100 to 100 percent with a step of 2. Each default range therefore
            // holds only its one start value.
            AngleMin = ini.GetValue<IADoubleTag>("AngleMin", new IADoubleTag(0));
            AngleMax = ini.GetValue<IADoubleTag>("AngleMax", new IADoubleTag(0));
            AngleStep = ini.GetValue<IADoubleTag>("AngleStep", new IADoubleTag(5));

            ZoomMin = ini.GetValue<IAIntTag>("ZoomMin", new IAIntTag(100));
            ZoomMax = ini.GetValue<IAIntTag>("ZoomMax", new IAIntTag(100));
            ZoomStep = ini.GetValue<IAIntTag>("ZoomStep", new IAIntTag(2));
            
            // The default threshold is 80, in percent.
            Threshold = ini.GetValue<IAIntTag>("Threshold", new IAIntTag(80));

            MaxDegreeOfParallelism = ini.GetValue<int>("MaxDegreeOfParallelism", 8);
            
            VarianceRateMin = ini.GetValue<IAIntTag>("VarianceRateMin", new IAIntTag(20));

            // The default method is OpenCV's normalized correlation coefficient matching.
            Method = ini.GetValue<OpenCvSharp.MatchTemplateMethod>("Method", OpenCvSharp.MatchTemplateMethod.CCoeffNormed);

            TwoPhaseSearch = ini.GetValue<bool>("TwoPhaseSearch", false);

            // The defaults of 4 and 8 lie inside the ranges that Validate applies, 2 to 64 and 1
            // to 64.
            PhaseOneDivisionValue = ini.GetValue<int>("PhaseOneDivisionValue", 4);

            PhaseTwoParallelCount = ini.GetValue<int>("PhaseTwoParallelCount", 8);

            DetectionOrder = ini.GetValue<TemplateMatchDetectionOrder>(
                "DetectionOrder",
                TemplateMatchDetectionOrder.LineOrder);

            return true;
        }

        /// <summary>
        /// The all flag is passed only to the base class; this class writes every one of its own
        /// keys either way.
        /// </summary>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            // If the base write fails, this class writes none of its keys and returns false.
            if (!base.WriteInner(ini, all)) { return false; }

            ini.SetValue<string>("SrcImgKey", this.SrcImgKey);
            ini.SetValue<string>("PatternImgKey", this.PatternImgKey);
            ini.SetValue<string>("SrcMaskImgKey", this.SrcMaskImgKey);
            ini.SetValue<string>("PatternMaskImgKey", this.PatternMaskImgKey);

            ini.SetValue<bool>("CanCreateImg", this.CanCreateImg);
            ini.SetValue<bool>("CanCreateDebugImg", this.CanCreateDebugImg);

            ini.SetValue<IADoubleTag>("AngleMin", this.AngleMin);
            ini.SetValue<IADoubleTag>("AngleMax", this.AngleMax);
            ini.SetValue<IADoubleTag>("AngleStep", this.AngleStep);

            ini.SetValue<IAIntTag>("ZoomMin", ZoomMin);
            ini.SetValue<IAIntTag>("ZoomMax", ZoomMax);
            ini.SetValue<IAIntTag>("ZoomStep", ZoomStep);
            ini.SetValue<IAIntTag>("Threshold", this.Threshold);

            ini.SetValue<int>("MaxDegreeOfParallelism", MaxDegreeOfParallelism);
            ini.SetValue<IAIntTag>("VarianceRateMin", VarianceRateMin);
            ini.SetValue<OpenCvSharp.MatchTemplateMethod>("Method", Method);

            ini.SetValue<bool>("TwoPhaseSearch", TwoPhaseSearch);
            ini.SetValue<int>("PhaseOneDivisionValue", PhaseOneDivisionValue);
            ini.SetValue<int>("PhaseTwoParallelCount", PhaseTwoParallelCount);
            ini.SetValue<TemplateMatchDetectionOrder>("DetectionOrder", DetectionOrder);
            return true;
        }
        /// <summary>
        /// Only the two phase-search counts are checked here. For example, a PhaseOneDivisionValue
        /// of 1 read from the file is passed through the 2 to 64 range. The angle, zoom, threshold
        /// and parallelism values are not checked.
        /// </summary>
        public override void Validate()
        {
            PhaseOneDivisionValue = PhaseOneDivisionValueRange.ValidateValue(PhaseOneDivisionValue);
            PhaseTwoParallelCount = PhaseTwoParallelCountRange.ValidateValue(PhaseTwoParallelCount);
        }


        /// <summary>
        /// A new Range object is built on every get, from the fixed bounds 2 and 64.
        /// </summary>
        Range<int> PhaseOneDivisionValueRange
        {
            get { return Ralvero.Common.Data.Range.New<int>(2, 64); }
        }

        Range<int> PhaseTwoParallelCountRange
        {
            get { return Ralvero.Common.Data.Range.New<int>(1, 64); }
        }


        public override IATaskBase CreateTask()
        {
            return new IATemplateMatchTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                // The list starts from the base class's keys, so the entries for this class are
                // appended after them.
                var keys = base.UsedTaskKeys;

                // UsedImageTaskKeys starts from its own base list as well, so the result holds
                // both base lists. Nothing here removes duplicate keys.
                keys.AddRange(this.UsedImageTaskKeys);

                // A tag adds its TaskKeys only when its Key is non-empty, so a tag that holds a
                // literal number adds no dependency. Each of the eight tags below follows this
                // same pattern.
                if (AngleMin.Key.Any())
                {
                    keys.AddRange(AngleMin.TaskKeys);
                }
                if (AngleMax.Key.Any())
                {
                    keys.AddRange(AngleMax.TaskKeys);
                }
                if (AngleStep.Key.Any())
                {
                    keys.AddRange(AngleStep.TaskKeys);
                }

                if (ZoomMin.Key.Any())
                {
                    keys.AddRange(ZoomMin.TaskKeys);
                }
                if (ZoomMax.Key.Any())
                {
                    keys.AddRange(ZoomMax.TaskKeys);
                }
                if (ZoomStep.Key.Any())
                {
                    keys.AddRange(ZoomStep.TaskKeys);
                }

                if (Threshold.Key.Any())
                {
                    keys.AddRange(Threshold.TaskKeys);
                }

                if (VarianceRateMin.Key.Any())
                {
                    keys.AddRange(VarianceRateMin.TaskKeys);
                }

                return keys;
            }
        }

        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var keys = base.UsedImageTaskKeys;

                // The source and template keys are always converted and added, even when they are
                // empty strings.
                keys.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                keys.AddRange(IAResult.KeyToTaskKeys(PatternImgKey));

                // Mask images are optional, so a mask key that is null or whitespace adds nothing.
                if (!SrcMaskImgKey.IsNullOrWhiteSpace())
                {
                    keys.AddRange(IAResult.KeyToTaskKeys(SrcMaskImgKey));
                }
                if (!PatternMaskImgKey.IsNullOrWhiteSpace())
                {
                    keys.AddRange(IAResult.KeyToTaskKeys(PatternMaskImgKey));
                }

                return keys;
            }
        }

        /// <summary>
        /// Browsable(false) hides Name from the property grid. The name comes from entry 1 of the
        /// "IATemplateMatch" resource strings.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        public override string Name
        {
            get { return ResStr(1); }
        }

        /// <summary>
        /// Every resource string for this task is looked up under the "IATemplateMatch" group by
        /// number.
        /// </summary>
        static string ResStr(int no)
        {
            return Program.ResStr.Get("IATemplateMatch", no);
        }

        /// <summary>
        /// The task is listed under the ImageCalc category.
        /// </summary>
        public override IATaskCategory Category
        {
            get
            {
                return IATaskCategory.ImageCalc;
            }
        }
    }
}
