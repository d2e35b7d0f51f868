using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace GalleVio.Ai
{
    /// <summary>
    /// The result page's judging of a finished learning: an item whose largest abnormality reaches AbnormalThreshold is
    /// judged NG; the confusion matrix of the OK/NG labels against that judge, and the thresholds calculated from the items.
    /// </summary>
    public partial class LearningResult
    {
        /// <summary>The result page's name of Threshold</summary>
        [IgnoreDataMember]
        public double AbnormalThreshold { get => Threshold; set => Threshold = value; }

        public Range<double> AbnormalThresholdRange => new Range<double>(0, 1000000);

        /// <summary>Whether the machine runs the model's inference</summary>
        public bool InferenceEnabled { get; set; }

        public OkAndSimulatedThresholdCalcConfig OkAndSimulatedThresholdCalcConfig { get; set; } = new OkAndSimulatedThresholdCalcConfig();

        /// <summary>The confusion matrix at the threshold (Refresh counts it): (answer OK, judged OK) → items</summary>
        Dictionary<(bool, bool), int> counts;

        public void Validate() => AbnormalThreshold = AbnormalThresholdRange.ValidateValue(AbnormalThreshold);

        /// <summary>Counts the labelled items by label and judge at the threshold</summary>
        public void Refresh()
        {
            counts = new Dictionary<(bool, bool), int>();
            foreach (var item in Items.Where(x => Config.IsExceptKey(x.Key).Not()))
            {
                var key = (Config.IsOkKey(item.Key), item.Judge(this));
                counts[key] = counts.TryGetValue(key, out var n) ? n + 1 : 1;
            }
        }

        public int GetItemCount(bool answerOk, bool resultOk)
        {
            if (counts == null) { Refresh(); }
            return counts.TryGetValue((answerOk, resultOk), out var n) ? n : 0;
        }

        /// <summary>The items judged so, in percent of the items of the answer</summary>
        public double GetItemPer(bool answerOk, bool resultOk)
        {
            var all = GetItemCount(answerOk, true) + GetItemCount(answerOk, false);
            return all == 0 ? 0 : 100.0 * GetItemCount(answerOk, resultOk) / all;
        }

        List<double> GetValues(bool isOk) => Items.Where(x => isOk ? Config.IsOkKey(x.Key) : Config.IsNgKey(x.Key)).Select(x => x.MaxY).ToList();

        List<double> GetValuesOrThrow(bool isOk)
        {
            var values = GetValues(isOk);
            if (values.Count == 0) { Ralvero.Common.Data.Err.Common.ThrowException(PipeApp.ResStr.Get(nameof(LearningResult), isOk ? 1 : 2)); }
            return values;
        }

        /// <summary>The OK items' mean plus three standard deviations</summary>
        public void CalcAbnormalThresholdBy3Sigma()
        {
            var values = GetValuesOrThrow(true);
            var mean = values.Average();
            AbnormalThreshold = mean + 3 * Math.Sqrt(values.Average(x => (x - mean) * (x - mean)));
            Refresh();
        }

        /// <summary>Just above the largest OK item, so that every OK item is judged OK</summary>
        public void CalcAbnormalThresholdByOkMax()
        {
            AbnormalThreshold = GetValuesOrThrow(true).Max() + ThresholdMargin;
            Refresh();
        }

        /// <summary>The smallest NG item, so that every NG item is judged NG</summary>
        public void CalcAbnormalThresholdByNgMin()
        {
            AbnormalThreshold = GetValuesOrThrow(false).Min();
            Refresh();
        }

        /// <summary>
        /// Midway between the largest OK item and the smallest simulated NG item of the types and change levels used
        /// (OkAndSimulatedThresholdCalcConfig); just above the OK items when the simulated ones do not reach them
        /// </summary>
        public void CalcAbnormalThresholdByOkAndSimulated()
        {
            var okMax = GetValuesOrThrow(true).Max();
            var simulated = Items.Where(x => OkAndSimulatedThresholdCalcConfig.IsUsed(x.SimulatedNgType, x.SimulatedChangeLevel)).Select(x => x.MaxY).ToList();
            if (simulated.Count == 0) { Ralvero.Common.Data.Err.Common.ThrowException(PipeApp.ResStr.Get(nameof(LearningResult), 3)); }
            var ngMin = simulated.Min();
            AbnormalThreshold = ngMin > okMax ? (okMax + ngMin) / 2 : okMax + ThresholdMargin;
            Refresh();
        }

        const double ThresholdMargin = 0.001;
    }

    /// <summary>A channel (learned trend) of an item: its abnormality over the item's times</summary>
    public class LearningItemCh
    {
        public double MaxY { get; set; }
        public List<float> Ys { get; set; } = new List<float>();
    }

    public partial class LearningItem
    {
        public List<LearningItemCh> Chs { get; set; } = new List<LearningItemCh>();
        /// <summary>The simulated fault this item was made with (None: a real item)</summary>
        public AiSimulatedNgType SimulatedNgType { get; set; } = AiSimulatedNgType.None;
        public int SimulatedChangeLevel { get; set; }
        /// <summary>The abnormality over time; the setter is for the transfer from the server</summary>
        public List<float> TrendXs { get => Xs; set => Xs = value; }
        public List<float> TrendYs { get => Ys; set => Ys = value; }

        /// <summary>Judged OK: its largest abnormality stays below the result's threshold</summary>
        public bool Judge(LearningResult result) => MaxY < result.AbnormalThreshold;

        /// <summary>The change a level of a simulated fault makes, in percent of the data's range</summary>
        public static string GetSimulatedChangeLevelStr(AiSimulatedNgType type, int level) =>
            AiSimulatedNgTypeMixIn.ChangeLevelSupport(type) ? $"{AiSimulatedNgTypeMixIn.ChangeLevelPers[level]}%" : "";
    }

    public static class AiSimulatedNgTypeMixIn
    {
        static EnumInfo<AiSimulatedNgType> Info { get; } = new EnumInfo<AiSimulatedNgType>(PipeApp.ResStr, nameof(LearningItem));

        internal static readonly int[] ChangeLevelPers = { 10, 20, 50 };

        public static List<AiSimulatedNgType> GetAll(bool exceptNone) => Info.GetAll().Where(x => !exceptNone || x != AiSimulatedNgType.None).ToList();

        public static string Name(this AiSimulatedNgType type) => Info[type].GetName();

        /// <summary>A fault of a size (not a spike, chip or no load)</summary>
        public static bool ChangeLevelSupport(AiSimulatedNgType type) =>
            type != AiSimulatedNgType.None && type != AiSimulatedNgType.Spike && type != AiSimulatedNgType.Chip && type != AiSimulatedNgType.NoLoad;

        public static List<int> GetChangeLevels(AiSimulatedNgType type) =>
            ChangeLevelSupport(type) ? Enumerable.Range(0, ChangeLevelPers.Length).ToList() : new List<int> { 0 };
    }

    /// <summary>Which simulated faults the threshold from the OK and simulated items takes: a setting per type</summary>
    public class OkAndSimulatedThresholdCalcConfig : ConfigBase
    {
        public Dictionary<AiSimulatedNgType, OkAndSimulatedThresholdCalcItemConfig> Items { get; set; } =
            AiSimulatedNgTypeMixIn.GetAll(true).ToDictionary(x => x, x => new OkAndSimulatedThresholdCalcItemConfig());

        /// <summary>A simulated item of the type, at a change level from the type's level on</summary>
        public bool IsUsed(AiSimulatedNgType type, int level) =>
            Items.TryGetValue(type, out var item) && item.Use && (!AiSimulatedNgTypeMixIn.ChangeLevelSupport(type) || level >= item.ChangeLevel);

        public override void Validate() => Items.Values.ToList().ForEach(x => x.Validate());

        /// <summary>Validates, and checks that a type is used</summary>
        public void ValidateAll()
        {
            Validate();
            if (Items.Values.Any(x => x.Use).Not()) { Ralvero.Common.Data.Err.Common.ThrowException(PipeApp.ResStr.Get(nameof(OkAndSimulatedThresholdCalcConfig), 1)); }
        }

        IniFlow<OkAndSimulatedThresholdCalcConfig> Flow
        {
            get
            {
                var flow = new IniFlow<OkAndSimulatedThresholdCalcConfig>(this);
                flow.AddChildConfigDictionary(() => Items, "Item");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    public class OkAndSimulatedThresholdCalcItemConfig : ConfigBase
    {
        public bool Use { get; set; }
        /// <summary>The smallest change level taken</summary>
        public int ChangeLevel { get; set; }

        public override void Validate() => ChangeLevel = Math.Max(0, Math.Min(ChangeLevel, AiSimulatedNgTypeMixIn.ChangeLevelPers.Length - 1));

        IniFlow<OkAndSimulatedThresholdCalcItemConfig> Flow
        {
            get
            {
                var flow = new IniFlow<OkAndSimulatedThresholdCalcItemConfig>(this);
                flow.Add(x => x.Use, false);
                flow.Add(x => x.ChangeLevel, 0);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
