/*
 * Enumerations and one settings interface for the AI learning feature: alarm results,
 * auto-learning states, learning data patterns, priority item kinds and units, input data kinds
 * and simulated NG kinds. Most members carry a KeyValue attribute under the key Name. Three mix-in
 * classes give display names. Each one builds an EnumInfo once from PipeApp.ResStr and the enum's
 * type name, and its Name extension looks a member up in it.
 */
using System.Collections.Generic;
using System.IO;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Work;

namespace GalleVio.Ai
{
    /// <summary>
    /// Abnormal is 0 and Normal is 1, so a default or unset value reads as Abnormal. Ok equals
    /// Normal, so the two compare equal and a switch cannot list both as case labels.
    /// </summary>
    public enum AiAlarmResultType
    {
        [KeyValue("Name", 1)]
        Abnormal,
        [KeyValue("Name", 2)]
        Normal,
        /// <summary>The viewer's name for Normal</summary>
        Ok = Normal,
    }

    /// <summary>
    /// 自動学習状態
    /// </summary>
    public enum AutoLearningState
    {
        /// <summary>
        /// Members take 0 for Disabled up to 5 for Creating in the order written, while their Name
        /// numbers run 1 to 6. Moving a member changes its stored value.
        /// </summary>
        [KeyValue("Name", 1)]
        Disabled,
        [KeyValue("Name", 2)]
        Wait,
        [KeyValue("Name", 3)]
        Learning,
        [KeyValue("Name", 4)]
        Completed,
        [KeyValue("Name", 5)]
        CreateRequested,
        [KeyValue("Name", 6)]
        Creating,
    }

    /// <summary>
    /// 学習モード
    /// </summary>
    public enum LearningDataPattern
    {
        [KeyValue("Name", 1)]
        LowIsOk,
        [KeyValue("Name", 2)]
        MidIsOk,
    }

    
    /// <summary>
    /// 優先度の項目種別
    /// </summary>
    public enum LearningPriorityValueType
    {
        [KeyValue("Name", 1)]
        ProcessEndCount,
        [KeyValue("Name", 2)]
        NetWorkTime,
        [KeyValue("Name", 3)]
        UseCount,
    }

    /// <summary>
    /// 優先度の項目単位
    /// </summary>
    public enum LearningPriorityValueUnit
    {
        /// <summary>
        /// Per's Name is the string "%" while Kind's is the number 4, so KeyValue is given both
        /// strings and numbers.
        /// </summary>
        [KeyValue("Name", "%")]
        Per,
        [KeyValue("Name", 4)]
        Kind,
    }

    /// <summary>
    /// AIの入力データ種類
    /// </summary>
    public enum SrcDataType
    {
        /// <summary>
        /// Process to HighSamplingCsv are 0 to 3. The six names below reuse those values and repeat
        /// their Name numbers: KM and Trim are 0, KmHighSampling and Grind 2, and CsvHighSampling
        /// and Cuts 3. So Trim == Process holds, and no switch can label both.
        /// </summary>
        [KeyValue("Name", 1)]
        Process,
        [KeyValue("Name", 2)]
        Csv,
        [KeyValue("Name", 3)]
        HighSampling,
        [KeyValue("Name", 4)]
        HighSamplingCsv,
        // The other names the wizard's pages give the kinds
        [KeyValue("Name", 1)]
        KM = Process,
        [KeyValue("Name", 3)]
        KmHighSampling = HighSampling,
        [KeyValue("Name", 4)]
        CsvHighSampling = HighSamplingCsv,
        [KeyValue("Name", 1)]
        Trim = Process,
        [KeyValue("Name", 3)]
        Grind = HighSampling,
        [KeyValue("Name", 4)]
        Cuts = HighSamplingCsv,
    }



    /// <summary>
    /// ColCount is the only member with no setter; every other member can be read and assigned
    /// through the interface.
    /// </summary>
    public interface ILearningCommonConfig
    {
        List<CutResultTrendInfo> TrendInfos { set; get; }
        bool NormalizationManualMode { set; get; }
        List<NormalizationParam> NormalizationParams { set; get; }
        bool IncludeAllOperationType { get; set; }
        List<LearningDataPattern> DataPatterns { set; get; }
        LearningModelEvaluationConfig ModelEvaluation { set; get; }
        int ColCount { get; }
        bool DataPatternAuto { get; set; }
        bool DivisionAuto { get; set; }
        SimulatedNgDataConfig SimulatedNgData { get; set; }

        ValueFilterConfig ValueFilter { get; set; }

        FileInfo NormalizationParamFile { get; set; }
        double LearningRatio { get; set; }

        string ProgramName { get; set; }
        bool ShuffleDisable { get; set; }
        bool IncludeFastFeed { get; set; }
        string DisplayName { get; set; }
    }


    /// <summary>
    /// 製作済みシミュレーションNG種別
    /// </summary>
    public enum AiSimulatedNgType
    {
        /// <summary>
        /// Values run from 0 for None to 8 for NoLoad while the Name numbers run 4 to 12, so each
        /// member's Name number is its value plus four.
        /// </summary>
        [KeyValue("Name", 4)]
        None,
        [KeyValue("Name", 5)]
        Spike,
        [KeyValue("Name", 6)]
        Chip,
        [KeyValue("Name", 7)]
        Gain,
        [KeyValue("Name", 8)]
        Att,
        [KeyValue("Name", 9)]
        UpShift,
        [KeyValue("Name", 10)]
        DownShift,
        /// <summary>
        /// サイン波
        /// </summary>
        [KeyValue("Name", 11)]
        Sine,
        /// <summary>
        /// 無負荷
        /// </summary>
        [KeyValue("Name", 12)]
        NoLoad,
    }

}

namespace GalleVio.Ai
{
    public static class AutoLearningStateMixIn
    {
        /// <summary>
        /// Built once, on first use of the class, from PipeApp.ResStr and the text
        /// "AutoLearningState". Name indexes it by the member and returns that entry's GetName.
        /// </summary>
        private static EnumInfo<AutoLearningState> Info { get; } = new EnumInfo<AutoLearningState>(PipeApp.ResStr, nameof(AutoLearningState));

        public static string Name(this AutoLearningState state) => Info[state].GetName();
    }
}

namespace GalleVio.Ai
{
    public static class LearningPriorityValueTypeMixIn
    {
        private static EnumInfo<LearningPriorityValueType> Info { get; } = new EnumInfo<LearningPriorityValueType>(PipeApp.ResStr, nameof(LearningPriorityValueType));

        public static string Name(this LearningPriorityValueType type) => Info[type].GetName();
    }

    public static class LearningPriorityValueUnitMixIn
    {
        private static EnumInfo<LearningPriorityValueUnit> Info { get; } = new EnumInfo<LearningPriorityValueUnit>(PipeApp.ResStr, nameof(LearningPriorityValueUnit));

        public static List<LearningPriorityValueUnit> GetAll() => Info.GetAll();

        public static string Name(this LearningPriorityValueUnit unit) => Info[unit].GetName();
    }
}
