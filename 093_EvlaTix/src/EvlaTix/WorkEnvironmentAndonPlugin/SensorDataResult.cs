/*
 * Builds one day of sensor trends for a machine and device on a fixed time grid. The constructor
 * reads that date's operations, samples one operation per grid time and keeps the latest sampled
 * time. It then creates temperature and humidity items for the matching device and derives a WBGT
 * item from the two. Finally it picks the most recent time with a known WBGT level as
 * LatestWbgtInfo. LastIndexes from a previous result is passed into value lookups to carry on from
 * there.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Operation;

using cf = Ralvero.Common.Data;
using ex = EvlaTix.KMLib.Operation;
using vi = EvlaTix.ViewerPluginBase;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
    internal class SensorDataResult
    {
        public List<TimeSpan> Times { get; }
        public DateTime DateOnly { get; }
        private KMLib.Operation.OperationTrendIndexes LastIndexes { get; set; }
        public List<WbgtTrendType> TrendTypes => this.Items.Keys.ToList();

        public string NameAndUnit(WbgtTrendType type)
        {
            return this.Items[type].NameAndUnit ?? "";
        }

        public string StateKey
        {
            // Dumps machine id, device id, date and latest time into one string. The string
            // changes when any of them changes, for example when a newer sample arrives.
            get => new { this.McInfo.McId, this.DeviceId, this.DateOnly, this.LatestTime }.GetDump();
        }

        public List<ex.Operation> StepOperations { get; } = new List<ex.Operation>();
        public Dictionary<WbgtTrendType, SensorDataResultItem> Items { get; } = new Dictionary<WbgtTrendType, SensorDataResultItem>();
        public KMLib.MachineInfo McInfo { get; set; } = new KMLib.MachineInfo();
        public string DeviceId { get; set; } = "";
        private TimeSpan LatestTime { get; set; } = TimeSpan.Zero;
        public WbgtInfo LatestWbgtInfo { get; private set; } = new WbgtInfo();

        public SensorDataResult()
        {
            // With the default 600-second step, 86400 / 600 = 144, plus 1 gives 145 times from
            // 00:00 to 24:00 inclusive. StepSec is virtual, so an override changes the grid.
            var L = (cf.IntMixIn.Day(1).TotalSeconds / this.StepSec).Round().ToInt() + 1;
            this.Times = cf.IntMixIn.Times(L).ToList(x => cf.IntMixIn.Sec(this.StepSec * x));
        }

        public SensorDataResult(KMLib.MachineInfo mcInfo, string deviceId, DateTime dateOnly, SensorDataResult prevResult = null)
            : this()
        {
            this.McInfo = mcInfo;
            this.DeviceId = deviceId;
            this.DateOnly = dateOnly;

            var ops = new ex.Operations();
            ops.Read(this.McInfo, cf.List.New (this.DateOnly));
            var rowOperations = ops.FirstPath.ValueOrDefault(this.DateOnly);

            // Each grid time is looked up by binary search. Because the times ascend, LatestTime
            // ends up as the last time that found any operation.
            this.StepOperations = this.Times.ToList(time =>
            {
                var ret = rowOperations.FindByBinarySearch(this.DateOnly + time);
                if (ret != null)
                {
                    this.LatestTime = time;
                }

                // Net-running and bracing-running operations are dropped after LatestTime was
                // already updated, so they still move LatestTime but give no sensor data.
                if (ret?.Type.EqualsAny(KMLib.OperationType.NetRunning, KMLib.OperationType.BracingRunning) == true)
                {
                    ret = null;
                }

                return ret;
            });

            this.InitItems(prevResult);
        }

        protected virtual int StepSec
        {
            get => cf.IntMixIn.Minute(10).TotalSeconds.ToInt();
        }

        /// <summary>
        /// The parameterless constructor never sets DateOnly, so results built that way report
        /// invalid.
        /// </summary>
        public bool IsValid => this.DateOnly != default(DateTime);

        private void InitItems(SensorDataResult prevResult)
        {
            // Only temperature and humidity sensor types are used. This matters because
            // ToWbgtTrendType throws for any other type.
            var items = this.StepOperations.GetEnabledSensorDatas().Where(x => x.IsTemperatureN() || x.IsHumidityN()).ToList();
            foreach (var type in items)
            {
                // If several temperature or humidity types map to the same WbgtTrendType, the
                // later one overwrites the earlier one in Items. LastIndexes keeps the value from
                // the last successful call.
                this.InitItems(type, prevResult);
            }
            this.InitWbgtItem();
        }

        private void InitWbgtItem()
        {
            this.LatestWbgtInfo = new WbgtInfo();
            // WBGT needs both series. Without them, LatestWbgtInfo stays empty and no WBGT item is
            // added.
            if (this.Items.ContainsKey(WbgtTrendType.Temperature).Not() || this.Items.ContainsKey(WbgtTrendType.Humidity).Not()) return;

            var tempItem = this.Items[WbgtTrendType.Temperature];
            var humiItem = this.Items[WbgtTrendType.Humidity];
            // Values are paired index by index on the shared time grid. A NaN in either series
            // gives NaN for that time.
            var values = (tempItem.Values, humiItem.Values).ToList((temp, hum) => WbgtHeatIndex.GetWbgtValue(temp, hum));
            var wbgtItem = new SensorDataResultItem(WbgtTrendType.Wbgt, values, this.DeviceId);
            this.Items[WbgtTrendType.Wbgt] = wbgtItem;

            // Example: LatestTime 14:30 is 52200 s, which gives index 87 on the 600 s grid.
            var latestIndex = this.Times.FindLastIndex(x => x <= this.LatestTime);
            var info = new WbgtInfo();
            // Tries the latest index and then the one before it (87, then 86 in the example),
            // stopping at the first with a known level. Otherwise the last attempt is kept.
            foreach (var _d in cf.IntMixIn.Times(2))
            {
                var index = latestIndex - _d;
                var time = this.Times.ValueOrDefault(index);
                var temp = tempItem.Values.ValueOrDefault(index, float.NaN);
                var humi = humiItem.Values.ValueOrDefault(index, float.NaN);
                var wbgt = wbgtItem.Values.ValueOrDefault(index, float.NaN);

                info = new WbgtInfo(time, temp, humi, wbgt);
                if (info.Level != WbgtLevel.Unknown) break;
            }
            this.LatestWbgtInfo = info;
            vi.Program.AddLog(this.Method().TypeAndMethodName, new { this.McInfo.McId, this.DeviceId, this.LatestTime, this.LatestWbgtInfo.Time, this.LatestWbgtInfo.Level, this.LatestWbgtInfo.WbgtValue, this.LatestWbgtInfo.TempValue, this.LatestWbgtInfo.HumiValue }.GetDump ());
        }

        private void InitItems(KMLib.Enums.CutResultTrendType trendType, SensorDataResult prevResult)
        {
            var (ok, (item, lastIndexes)) = CreateItems(this.StepOperations, this.DeviceId, trendType, prevResult);
            if (ok.Not()) return;

            this.Items[item.TrendType] = item;
            this.LastIndexes = lastIndexes;
        }

        private static cf.SuccessAnd<(SensorDataResultItem item, ex.OperationTrendIndexes lastIndexes)> CreateItems(List<ex.Operation> ops, string deviceId, KMLib.Enums.CutResultTrendType trendType, SensorDataResult prevResult = null)
        {
            // An item is created only when the device id for this trend matches the requested
            // device; otherwise an unsuccessful result is returned.
            if (ops.GetDeviceId(trendType, prevResult?.LastIndexes).Equals(deviceId).Not())
            {
                return new();
            }

            var (values, label, unit, lastIndexes) = ops.GetValuesAndName(trendType, prevResult?.LastIndexes);
            // Also fails when every value is NaN, which includes an empty list.
            if (values.All(x => x.IsNaN()))
            {
                return new();
            }

            var wbgtTrendType = trendType.ToWbgtTrendType();
            return new cf.SuccessAnd<(SensorDataResultItem item, ex.OperationTrendIndexes lastIndexes)>(true, (new SensorDataResultItem(wbgtTrendType, values, deviceId), lastIndexes));
        }
    }

    internal class SensorDataResultItem
    {
        public WbgtTrendType TrendType { get; }
        public List<float> Values { get; }
        public string Name => this.TrendType.Name();
        public string DeviceId { get; set; }

        public SensorDataResultItem(WbgtTrendType wbgtTrendType, List<float> values, string deviceId)
        {
            this.TrendType = wbgtTrendType;
            this.Values = values;
            this.DeviceId = deviceId;
        }

        /// <summary>
        /// Appends the unit through AddBracket("[") directly after the name.
        /// </summary>
        public string NameAndUnit => this.Name + this.TrendType.Unit ().AddBracket ("[");
    }
}
