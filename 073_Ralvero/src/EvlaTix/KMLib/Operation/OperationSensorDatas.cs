using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;

namespace EvlaTix.KMLib.Operation
{
    /// <summary>Where the reading of a machine's sensor data got to: each trend's last reading, carried on to the next day</summary>
    public class OperationTrendIndexes
    {
        public Dictionary<CutResultTrendType, float> LastValues { get; } = new Dictionary<CutResultTrendType, float>();
    }

    /// <summary>
    /// The sensor data (EnOcean sensors: temperatures, humidities, …) beside a machine's operations, read from the
    /// server's daily files "SensorDatas/{mcId}/{yyyyMMdd}.csv": a comment line naming the columns (Time, then
    /// TrendType=name for each sensor, or TrendType=name=device id naming the sensor's device), then one line a
    /// reading time (HH:mm:ss) with the values read then (an empty cell: no reading).
    /// </summary>
    public static class OperationSensorDatas
    {
        public static string GetServerPath(string mcId, DateTime date) => $"SensorDatas/{mcId}/{date:yyyyMMdd}.csv";

        class DayData
        {
            public Dictionary<CutResultTrendType, string> Names { get; } = new Dictionary<CutResultTrendType, string>();
            public Dictionary<CutResultTrendType, string> DeviceIds { get; } = new Dictionary<CutResultTrendType, string>();
            public Dictionary<CutResultTrendType, List<(DateTime Time, float Value)>> Readings { get; } = new Dictionary<CutResultTrendType, List<(DateTime, float)>>();
        }

        static DayData Read(string mcId, DateTime date)
        {
            var ret = new DayData();
            var file = FileCache.Default.GetFile(GetServerPath(mcId, date));
            var lines = file == null ? new string[0] : File.ReadAllLines(file);
            var header = lines.FirstOrDefault(x => x.TrimStart().StartsWith("#"));
            if (header == null) return ret;
            var types = header.TrimStart().TrimStart('#').Split(',').Skip(1).Select(x =>
            {
                var kv = x.Split('=');
                var ok = Enum.TryParse(kv[0].Trim(), out CutResultTrendType type);
                if (ok)
                {
                    ret.Names[type] = kv.Length > 1 ? kv[1].Trim() : type.ToString();
                    ret.DeviceIds[type] = kv.Length > 2 ? kv[2].Trim() : "";
                    ret.Readings[type] = new List<(DateTime, float)>();
                }
                return ok ? type : (CutResultTrendType?)null;
            }).ToList();
            foreach (var cells in lines.Where(x => x.Trim() != "" && x.TrimStart().StartsWith("#").Not()).Select(x => x.Split(',')))
            {
                var time = date.Date + TimeSpan.Parse(cells[0].Trim(), CultureInfo.InvariantCulture);
                for (var i = 0; i < types.Count && i + 1 < cells.Length; i++)
                {
                    if (types[i] is CutResultTrendType type && float.TryParse(cells[i + 1].Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out var value))
                        ret.Readings[type].Add((time, value));
                }
            }
            return ret;
        }

        /// <summary>The days (machine and date) of the operations, each read once</summary>
        static Dictionary<(string, DateTime), DayData> Days(IEnumerable<Operation> ops)
            => ops.Where(x => x != null).Select(x => (x.McId, x.BeginDate.Date)).Distinct().ToDictionary(x => x, x => Read(x.McId, x.Date));

        /// <summary>The sensor trends that have readings on the operations' days</summary>
        public static List<CutResultTrendType> GetEnabledSensorDatas(this List<Operation> ops)
            => Days(ops).Values.SelectMany(x => x.Readings.Where(r => r.Value.Any()).Select(r => r.Key)).Distinct().OrderBy(x => x).ToList();

        /// <summary>The device whose sensor gives the trend on the operations' days ("" when no day names one)</summary>
        public static string GetDeviceId(this List<Operation> ops, CutResultTrendType type, OperationTrendIndexes prev)
            => Days(ops).Values.Select(x => x.DeviceIds.ValueOrDefault(type)).FirstOrDefault(x => !string.IsNullOrEmpty(x)) ?? "";

        /// <summary>
        /// One value per operation (NaN for a missing one): the trend's last reading up to the operation's end on
        /// its day; before the day's first reading, the last one of prev (the day before). A day's steps (one entry a
        /// step from 0:00 to 24:00, an operation standing in each step it spans, as the sensor plug-ins hand them)
        /// take the last reading up to the step's own time. Also the trend's name, its unit and where the reading
        /// got to (prev's trends, with this one's last reading).
        /// </summary>
        public static (List<float> Values, string Name, string Unit, OperationTrendIndexes Indexes) GetValuesAndName(this List<Operation> ops, CutResultTrendType type, OperationTrendIndexes prev = null)
        {
            var days = Days(ops);
            var carried = prev != null && prev.LastValues.TryGetValue(type, out var p) ? p : float.NaN;
            var steps = ops.Count > 1 && ops.Zip(ops.Skip(1), (a, b) => a != null && a == b).Any(x => x);
            var values = ops.Select((op, i) =>
            {
                if (op == null) return float.NaN;
                var readings = days[(op.McId, op.BeginDate.Date)].Readings.ValueOrDefault(type);
                var time = op.EndDate;
                if (steps)
                {
                    // the step's time on the operation's day (its end's day for one begun the day before)
                    var step = TimeSpan.FromDays(1).Ticks / (ops.Count - 1) * i;
                    time = op.BeginDate.Date.AddTicks(step);
                    if (time < op.BeginDate) time = op.EndDate.Date.AddTicks(step);
                }
                var index = readings?.FindLastIndex(x => x.Time <= time) ?? -1;
                return index >= 0 ? readings[index].Value : carried;
            }).ToList();
            var indexes = new OperationTrendIndexes();
            foreach (var kv in prev?.LastValues ?? new Dictionary<CutResultTrendType, float>()) indexes.LastValues[kv.Key] = kv.Value;
            var lastDay = days.Values.LastOrDefault(x => x.Readings.ValueOrDefault(type)?.Any() == true);
            indexes.LastValues[type] = lastDay?.Readings[type].Last().Value ?? carried;
            var name = days.Values.Select(x => x.Names.ValueOrDefault(type)).FirstOrDefault(x => x != null) ?? type.ToString();
            return (values, name, type.Unit(), indexes);
        }
    }
}
