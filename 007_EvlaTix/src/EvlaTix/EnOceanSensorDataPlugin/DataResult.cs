/*
 * Loads one machine's operation records and alarms for a single calendar day and resamples the
 * day's operations onto a fixed grid of StepSec-second time steps. For each sensor trend type
 * enabled in the resampled operations, it extracts a value series and keeps it as a DataResultItem
 * keyed by trend type. The extraction position reached for one day is kept in LastIndexes and
 * passed on when the next day's result is built, so consecutive days continue from where the
 * previous one ended. DataResultItem pairs a trend type's values with a display name and unit.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.EnOceanSensorDataPlugin
{
    public class DataResult
    {
        public List<TimeSpan> Times { get; }

        public DateTime DateOnly { get; }
        private OperationTrendIndexes? LastIndexes { get; set; }

        public List<KMLib.Operation.Operation> Operations { get; } = new List<KMLib.Operation.Operation>();

        public List<KMLib.Operation.Operation> StepOperations { get; } = new List<KMLib.Operation.Operation>();

        public List<McAlarm> Alarms { get; } = new List<McAlarm>();

        public Dictionary<CutResultTrendType, DataResultItem> Items { get; } = new Dictionary<CutResultTrendType, DataResultItem>();

        public MachineInfo McInfo { get; set; } = new MachineInfo();

        public DataResult()
        {
            // With StepSec = 10 and a one-day span of 86400 seconds, 86400 / 10 = 8640, plus 1
            // gives 8641 steps, so the grid covers both midnight endpoints. StepSec is virtual and
            // is read here from the base constructor, so an override changes the grid size.
            int stepCount = (IntMixIn.Day(1).TotalSeconds / StepSec).Round(0).ToInt() + 1;
            Times = IntMixIn.Times(stepCount).ToList(x => IntMixIn.Sec(StepSec * x));
        }

        public DataResult(MachineInfo mcInfo, DateTime dateOnly, DataResult? prevResult = null)
            : this()
        {
            this.McInfo = mcInfo;
            this.DateOnly = dateOnly;

            // 稼動情報を読み取る
            var operations = new Operations();
            operations.Read(McInfo, List.New(DateOnly));
            var rowOperations = operations.FirstPath.ValueOrDefault(DateOnly);
            Operations = KMLib.Operation.Operations.Join(rowOperations);

            // アラーム情報を読み取る
            var alarms = new McAlarms();
            alarms.Read(McInfo.McId, DateOnly, DateOnly + IntMixIn.Day(1));
            Alarms = alarms.GetErrors(DateOnly, DateOnly + IntMixIn.Day(1));

            // One entry per grid time: the binary search finds the operation at DateOnly + time.
            // Entries are null both where nothing is found and where the operation is NoJudgment
            // or Boot, so these steps carry no operation despite the non-nullable element type.
            StepOperations = Times.ToList(time =>
            {
                var op = rowOperations.FindByBinarySearch(DateOnly + time);
                if (op?.Type.EqualsAny(OperationType.NoJudgment, OperationType.Boot) ?? false)
                {
                    op = null;
                }
                return op!;
            });

            // prevResult's LastIndexes seed the extraction so the values continue from the
            // previous day.
            InitItems(prevResult);
        }

        /// <summary>
        /// Returns true as soon as any enabled sensor type in ops yields at least one non-NaN
        /// value; a null list gives false. No state is kept.
        /// </summary>
        internal static bool GetEnable(List<KMLib.Operation.Operation>? ops)
        {
            if (ops == null)
            {
                return false;
            }
            foreach (var type in ops.GetEnabledSensorDatas())
            {
                var items = CreateItems(ops, type, null);
                if (items.IsSuccess)
                {
                    return true;
                }
            }
            return false;
        }

        protected virtual int StepSec => 10;

        /// <summary>
        /// Only the parameterless constructor leaves DateOnly at its default, so empty placeholder
        /// results report false here.
        /// </summary>
        public bool IsValid => DateOnly != default;

        private void InitItems(DataResult? prevResult)
        {
            foreach (var type in StepOperations.GetEnabledSensorDatas())
            {
                InitItems(type, prevResult);
            }
        }

        /// <summary>
        /// A type whose values are all NaN is skipped, leaving no key for it in Items and
        /// LastIndexes unchanged. Each successful type overwrites LastIndexes, so after the loop it
        /// holds the indexes of the last type that succeeded.
        /// </summary>
        private void InitItems(CutResultTrendType trendType, DataResult? prevResult)
        {
            (var success, (var items, var indexes)) = CreateItems(this.StepOperations, trendType, prevResult);
            if (success.Not())
            {
                return;
            }
            this.Items[trendType] = items;
            this.LastIndexes = indexes;
        }

        private static SuccessAnd<(DataResultItem items, OperationTrendIndexes indexes)> CreateItems(List<KMLib.Operation.Operation> ops, CutResultTrendType trendType, DataResult? prevResult = null)
        {
            var values = ops.GetValuesAndName(trendType, prevResult?.LastIndexes);
            var name = values.Item2;
            // All returns true for an empty list, so an empty series is rejected just like an
            // all-NaN one.
            if (values.Item1.All(x => x.IsNaN()))
            {
                return new();
            }

            // The value tuple supplies the values, the name and, as its fourth element, the
            // indexes to resume from.
            return new(true, (new DataResultItem(trendType, values.Item1, name), values.Item4));
        }
    }

    public class DataResultItem
    {
        public CutResultTrendType TrendType { get; }

        public List<float> Values { get; }

        public string Name { get; set; }

        public DataResultItem(CutResultTrendType trendType, List<float> values, string name)
        {
            TrendType = trendType;
            Values = values;
            Name = name;
        }

        /// <summary>
        /// The unit is appended in brackets only when it is not blank; otherwise the name is
        /// returned alone.
        /// </summary>
        public string NameAndUnit => Name + (TrendType.Unit().IsNullOrWhiteSpace() ? "" : TrendType.Unit().AddBracket("["));
    }
}
