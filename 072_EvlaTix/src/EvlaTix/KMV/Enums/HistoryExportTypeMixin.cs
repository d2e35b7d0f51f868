/*
 * Maps each HistoryExportType to what an export of that kind needs: a fixed key, a display name
 * from resources, an Excel file name, the sort column, a search condition object, the grid column
 * class, and the date stepping that splits an export into output chunks. Most members are switches
 * that throw ArgumentOutOfRangeException for a value they don't list. The lists differ:
 * MachineInfos, EdgeDeviceInfos and SensorInfos have no day span, sort column or search condition.
 * GetGridDisplayInfos builds column layouts from ColumnsClassType or from other sources and keeps
 * them in a static per-type cache.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.Columns;
using EvlaTix.KMV.DataSources;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.ServiceArgses;

namespace EvlaTix.KMV.Enums {
    public static class HistoryExportTypeMixin {
        /// <summary>
        /// Callers that iterate this list should expect DaySpan, SortClmName or CreateCondition to
        /// throw for the information types.
        /// </summary>
        public static List<HistoryExportType> GetAll() {
            return EnumMixIn.GetAll<HistoryExportType>();
        }

        /// <summary>
        /// These are exactly the four values that GetAggregateType maps, that CreateCondition turns
        /// into an AggregateSearchCondition and that SortClmName sorts by AggregateTo.
        /// ColumnsClassType uses this test to pick AggregateColumns, so a new aggregate value needs
        /// matching cases in all of those switches.
        /// </summary>
        public static bool IsAggregateType(this HistoryExportType type) {
            return type.EqualsAny(
                HistoryExportType.DayAggregate,
                HistoryExportType.MonthAggregate,
                HistoryExportType.WeekAggregate,
                HistoryExportType.Min15Aggregate
            );
        }

        /// <summary>
        /// Call this only when IsAggregateType is true, because any other value throws.
        /// </summary>
        public static AggregateType GetAggregateType(this HistoryExportType type) {
            switch (type) {
                case HistoryExportType.DayAggregate: return AggregateType.Day;
                case HistoryExportType.WeekAggregate: return AggregateType.Week;
                case HistoryExportType.MonthAggregate: return AggregateType.Month;
                case HistoryExportType.Min15Aggregate: return AggregateType.Min15;
                default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// The keys are literal strings that equal the member names, so they stay fixed even if an
        /// enum member is renamed.
        /// </summary>
        public static string Key(this HistoryExportType type) {
            switch (type) {
                case HistoryExportType.Alarm: return "Alarm";
                case HistoryExportType.ProcessEnd: return "ProcessEnd";
                case HistoryExportType.ProcessPause: return "ProcessPause";
                case HistoryExportType.DayAggregate: return "DayAggregate";
                case HistoryExportType.WeekAggregate: return "WeekAggregate";
                case HistoryExportType.MonthAggregate: return "MonthAggregate";
                case HistoryExportType.LoggerOnOff: return "LoggerOnOff";
                case HistoryExportType.Min15Aggregate: return "Min15Aggregate";
                case HistoryExportType.MachineInfos: return "MachineInfos";
                case HistoryExportType.EdgeDeviceInfos: return "EdgeDeviceInfos";
                case HistoryExportType.UnusualPcOff: return "UnusualPcOff";
                case HistoryExportType.SensorInfos: return "SensorInfos";
                case HistoryExportType.ProcessStop: return "ProcessStop";
                case HistoryExportType.ProcessRecord: return "ProcessRecord";
                default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Gives a fixed day count per type. Event histories and daily aggregates use 10, weekly
        /// 175 (25 weeks of 7), monthly 365, 15-minute aggregates 2, and LoggerOnOff and
        /// UnusualPcOff 30. MachineInfos, EdgeDeviceInfos and SensorInfos throw here.
        /// </summary>
        public static int DaySpan(this HistoryExportType type) {
            switch (type) {
                case HistoryExportType.Alarm:
                case HistoryExportType.ProcessEnd:
                case HistoryExportType.ProcessPause:
                case HistoryExportType.DayAggregate:
                case HistoryExportType.ProcessStop:
                case HistoryExportType.ProcessRecord:
                    return 10;
                case HistoryExportType.WeekAggregate: return 175;
                case HistoryExportType.MonthAggregate: return 365;
                case HistoryExportType.LoggerOnOff: return 30;
                case HistoryExportType.Min15Aggregate: return 2;
                case HistoryExportType.UnusualPcOff: return 30;
                default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// 一つのアウトプット対象時間
        /// </summary>
        public static int OutPutDaySpan(this HistoryExportType type) {
            // The chunk length is 7 for weekly and 30 for monthly aggregates, and 1 for every
            // other listed type. GetNextOutDate uses it for all types except MonthAggregate, and
            // OutPutSpanStr formats it into a label.
            switch (type) {
                case HistoryExportType.Alarm:
                case HistoryExportType.ProcessEnd:
                case HistoryExportType.ProcessPause:
                case HistoryExportType.DayAggregate:
                case HistoryExportType.LoggerOnOff:
                case HistoryExportType.Min15Aggregate:
                case HistoryExportType.MachineInfos:
                case HistoryExportType.EdgeDeviceInfos:
                case HistoryExportType.UnusualPcOff:
                case HistoryExportType.SensorInfos:
                case HistoryExportType.ProcessStop:
                case HistoryExportType.ProcessRecord:
                    return 1;
                case HistoryExportType.WeekAggregate: return 7;
                case HistoryExportType.MonthAggregate: return 30;
                default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// 一つのアウトプット対象時間
        /// </summary>
        public static DateTime GetNextOutDate(this HistoryExportType type, DateTime befoDate) {
            // Moves the start of one output chunk to the next. Every listed type except
            // MonthAggregate adds OutPutDaySpan days, so a weekly chunk advances by 7.
            // MonthAggregate uses AddMonths(1) instead of 30 days, so chunks follow calendar
            // months, and AddMonths clamps to the last day when the next month is shorter. The
            // time of day is carried over unchanged.
            switch (type) {
                case HistoryExportType.Alarm:
                case HistoryExportType.ProcessEnd:
                case HistoryExportType.ProcessPause:
                case HistoryExportType.DayAggregate:
                case HistoryExportType.WeekAggregate:
                case HistoryExportType.LoggerOnOff:
                case HistoryExportType.Min15Aggregate:
                case HistoryExportType.MachineInfos:
                case HistoryExportType.EdgeDeviceInfos:
                case HistoryExportType.UnusualPcOff:
                case HistoryExportType.SensorInfos:
                case HistoryExportType.ProcessStop:
                case HistoryExportType.ProcessRecord:
                    return befoDate.AddDays(OutPutDaySpan(type));
                case HistoryExportType.MonthAggregate: return befoDate.AddMonths(1);
                default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        public static string OutPutSpanStr(this HistoryExportType type) {
            switch (type) {
                case HistoryExportType.Alarm:
                case HistoryExportType.ProcessEnd:
                case HistoryExportType.ProcessPause:
                case HistoryExportType.DayAggregate:
                case HistoryExportType.LoggerOnOff:
                case HistoryExportType.Min15Aggregate:
                case HistoryExportType.MachineInfos:
                case HistoryExportType.EdgeDeviceInfos:
                case HistoryExportType.UnusualPcOff:
                case HistoryExportType.SensorInfos:
                case HistoryExportType.ProcessStop:
                case HistoryExportType.ProcessRecord:
                    // The one-day types share resource string 9 as a format template, with
                    // OutPutDaySpan (here always 1) as its argument. The weekly and monthly types
                    // use their own fixed strings.
                    return string.Format(ResStr(9),OutPutDaySpan(type));
                case HistoryExportType.WeekAggregate: return ResStr(10);
                case HistoryExportType.MonthAggregate: return ResStr(11);
                default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Process histories and LoggerOnOff sort by StartDate, the four aggregates by AggregateTo,
        /// and UnusualPcOff by LocalDate. The three information types have no sort column and
        /// throw.
        /// </summary>
        public static string SortClmName(this HistoryExportType type) {
            switch (type) {
                case HistoryExportType.Alarm:
                    return "AlarmStartDate";
                case HistoryExportType.ProcessEnd:
                case HistoryExportType.ProcessPause:
                case HistoryExportType.ProcessStop:
                case HistoryExportType.ProcessRecord:
                    return "StartDate";
                case HistoryExportType.DayAggregate:
                case HistoryExportType.WeekAggregate:
                case HistoryExportType.MonthAggregate:
                case HistoryExportType.Min15Aggregate:
                    return "AggregateTo";
                case HistoryExportType.LoggerOnOff:
                    return "StartDate";
                case HistoryExportType.UnusualPcOff:
                    return "LocalDate"; 
                default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Each call returns a new condition object. The four aggregate types share
        /// AggregateSearchCondition, so the object created here doesn't differ by period.
        /// LoggerOnOff builds its condition around MessageType.MeasStart.
        /// </summary>
        public static IHistoryExportCondition CreateCondition(this HistoryExportType type) {
            switch (type) {
                case HistoryExportType.Alarm:
                    return new AlarmSearchCondition();
                case HistoryExportType.ProcessEnd:
                    return new ProcessEndSearchCondition();
                case HistoryExportType.ProcessPause:
                    return new ProcessPauseSearchCondition();
                case HistoryExportType.DayAggregate:
                case HistoryExportType.WeekAggregate:
                case HistoryExportType.MonthAggregate:
                case HistoryExportType.Min15Aggregate:
                    return new AggregateSearchCondition();
                case HistoryExportType.LoggerOnOff:
                    return new MeasStartEndSearchCondition(MessageType.MeasStart);
                case HistoryExportType.UnusualPcOff:
                    return new UnusualPcOffSearchCondition();
                case HistoryExportType.ProcessStop:
                    return new ProcessStopSearchCondition();
                case HistoryExportType.ProcessRecord:
                    return new ProcessRecordSearchCondition();
                default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Resource numbers 9 to 11 belong to OutPutSpanStr, so the names jump from 8 to 12.
        /// </summary>
        public static string Name(this HistoryExportType type) {
            switch (type) {
                case HistoryExportType.Alarm: return ResStr(1);
                case HistoryExportType.ProcessEnd: return ResStr(2);
                case HistoryExportType.ProcessPause: return ResStr(3);
                case HistoryExportType.DayAggregate: return ResStr(4);
                case HistoryExportType.WeekAggregate: return ResStr(5);
                case HistoryExportType.MonthAggregate: return ResStr(6);
                case HistoryExportType.LoggerOnOff: return ResStr(7);
                case HistoryExportType.Min15Aggregate: return ResStr(8);
                case HistoryExportType.MachineInfos: return ResStr(12);
                case HistoryExportType.EdgeDeviceInfos: return ResStr(13);
                case HistoryExportType.UnusualPcOff: return ResStr(14);
                case HistoryExportType.SensorInfos: return ResStr(15);
                case HistoryExportType.ProcessStop: return ResStr(16);
                case HistoryExportType.ProcessRecord: return ResStr(17);
                default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// The file names are fixed literals, one per type, and don't depend on the resource
        /// strings used by Name.
        /// </summary>
        public static string FileName(this HistoryExportType type) {
            switch (type) {
                case HistoryExportType.Alarm: return "AlarmHistory.xlsx";
                case HistoryExportType.ProcessEnd: return "ProcessEndHistory.xlsx";
                case HistoryExportType.ProcessPause: return "StopInAPrgHistory.xlsx";
                case HistoryExportType.DayAggregate: return "DailyOperatingStatus.xlsx";
                case HistoryExportType.WeekAggregate: return "WeeklyOperatingStatus.xlsx";
                case HistoryExportType.MonthAggregate: return "MonthlyOperatingStatus.xlsx";
                case HistoryExportType.LoggerOnOff: return "LoggerMachineryOnOffHistory.xlsx";
                case HistoryExportType.Min15Aggregate: return "15MinOperatingStatus.xlsx";
                case HistoryExportType.MachineInfos: return "MachineryInformation.xlsx";
                case HistoryExportType.EdgeDeviceInfos: return "EdgedeviceInformation.xlsx";
                case HistoryExportType.UnusualPcOff: return "UnusualPcOffInformation.xlsx";
                case HistoryExportType.SensorInfos: return "Sensors.xlsx";
                case HistoryExportType.ProcessStop: return "ProcessStopHistory.xlsx";
                case HistoryExportType.ProcessRecord: return "ProcessRecordHistory.xlsx";
                default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }

        }

        /// <summary>
        /// Every resource string in this class comes through here, as entry number no of the
        /// HistoryExportType section of Program.ResStr.
        /// </summary>
        private static string ResStr(int no) {
            return Program.ResStr.Get("HistoryExportType", no);
        }

        /// <summary>
        /// The cache is static, keyed by export type and shared by every call for the life of the
        /// process. Nothing in this class removes entries.
        /// </summary>
        private static Dictionary<HistoryExportType, List<GridDisplayInfo>> _displayInfosCache { get; } = new Dictionary<HistoryExportType, List<GridDisplayInfo>>();

        public static List<GridDisplayInfo> GetGridDisplayInfos(this HistoryExportType type) {
            // A missing entry and a cached empty list both count as a miss. A type whose column
            // list comes back empty, such as SensorInfos when the plugin lookup yields nothing, is
            // therefore rebuilt on every call.
            var infos = _displayInfosCache.ValueOrDefault(type, new List<GridDisplayInfo>());
            if (infos.Any()) return infos;

            // ここは仕様ミスで、加工機情報画面をもとにしているので無駄なものが沢山表示される。
            // 例えば、ON/OFFの欄を別で追加しているのに、加工機の情報テーブルのWorkが表示される。
            infos 
                = type.Switch()
                    .Case<List<GridDisplayInfo>>(HistoryExportType.MachineInfos, () => {
                        // MachineInfos has no column class, so its layout is read from a real
                        // machine-info grid. The grid is initialised, drawn with no rows and
                        // queried, then disposed by the using block.
                        using (var grid = new McInfoGrid()) {
                            grid.DgvInit();
                            grid.DrawDataGrid(new List<MachineInfoView.VisibleData>());
                            return grid.GetGridDisplayInfosForHistoryExport();
                        }
                    })
                    .Case(HistoryExportType.SensorInfos, () => {
                        var sensorInfos = new List<GridDisplayInfo>();
                        // If the plugin call fails before the assignment, sensorInfos keeps the
                        // empty list it started with. Only the entry under the
                        // EnOceanSensorInfoPlugin key is used.
                        Skin.ExceptionIgnore(() => {
                            var pluginInfos = Program.PluginMng.GetGridDisplayInfosForHistoryExport();
                            sensorInfos = pluginInfos.ValueOrDefault("EnOceanSensorInfoPlugin", new List<GridDisplayInfo>());
                        });
                        return sensorInfos;
                    })
                    .Case(HistoryExportType.EdgeDeviceInfos, () => GridDisplayInfo.GetDisplayColumns(ColumnsClassType(type), Program.Service?.AccountLengthUnit).ToList()
                        .Where(x => EdgeDeviceMngColumn.NonOutputExcelClmNames.Any(y => y == x.DisplayProperty).Not()).ToList())
                    .Default(() => GridDisplayInfo.GetDisplayColumns(ColumnsClassType(type), Program.Service?.AccountLengthUnit).ToList());
            
            // EdgeDeviceInfos and the default case take their columns from ColumnsClassType.
            // EdgeDeviceInfos then drops every column whose DisplayProperty is listed in
            // EdgeDeviceMngColumn.NonOutputExcelClmNames. AccountLengthUnit is passed as null when
            // Program.Service is null.
            _displayInfosCache.GetOrAdd(type, infos);
            return infos;
        }

        /// <summary>
        /// UnusualPcOff counts as a DWH type here, and it is also the one type that
        /// IsDwhNoneClmType flags.
        /// </summary>
        public static bool IsDwhType(this HistoryExportType type) {
            // DWHから出力される条件はExcelから個別で用意したいため
            // 加工機のデータベースとは異なるExportTypeで種類を分ける
            return !type.EqualsAny(
                HistoryExportType.MachineInfos, 
                HistoryExportType.EdgeDeviceInfos, 
                HistoryExportType.SensorInfos);
        }

        public static bool IsDwhNoneClmType(this HistoryExportType type) {
            // DWHからの出力を全項目おなじようにできないので
            // Excelの特定カラムに個別対応する
            // DWHの拡張カラムを使けばよいのかもしれないが個別対応する
            return type.Equals(HistoryExportType.UnusualPcOff);
        }

        /// <summary>
        /// The cases are lambdas tried from top to bottom, and the aggregate case catches all four
        /// aggregate values through IsAggregateType. MachineInfos and SensorInfos have no case and
        /// reach Exception(). GetGridDisplayInfos handles those two before it ever calls this
        /// method.
        /// </summary>
        public static Type ColumnsClassType(this HistoryExportType type) {
            return type.Switch()
                .Case<Type>(HistoryExportType.Alarm, () => typeof(AlarmColumns))
                .Case(HistoryExportType.ProcessEnd, () => typeof(ProcessEndColumns))
                .Case(HistoryExportType.ProcessPause, () => typeof(ProcessPauseColumns))
                .Case(x => x.IsAggregateType(), () => typeof(AggregateColumns))
                .Case(HistoryExportType.LoggerOnOff, () => typeof(MeasStartEndColumns))
                .Case(HistoryExportType.EdgeDeviceInfos, () => typeof(EdgeDeviceMngColumn))
                .Case(HistoryExportType.UnusualPcOff, () => typeof(UnusualPcOffColumns))
                .Case(HistoryExportType.ProcessStop, () => typeof(ProcessStopColumns))
                .Case(HistoryExportType.ProcessRecord, () => typeof(ProcessRecordColumns))
                .Exception();
        }

    }
}
