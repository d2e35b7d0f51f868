/*
 * Holds what one dashboard graph needs: a point series for each abnormality level, the newest
 * points for each level, a warning type keyed by X value, machine info, the X-axis variable, the
 * days shown and the axis bounds for load current difference. GraphValues groups the X values, Y
 * values and per-point details for one level. GraphValueInfo describes one point by its data
 * period, part number, coordinates and level. DashboardGraphData creates a GraphValues for each
 * level up front, so callers fill lists that already exist.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.WelderAbnormalAndonPlugin.Enums;
using GalleVio.AzureDb;
using GalleVio.Enums;

namespace EvlaTix.WelderAbnormalAndonPlugin.Dashboards
{
    /// <summary>
    /// DayList has no initializer and stays null until assigned. WarningList is keyed by X as a
    /// double, which on date axes is a chart-converted date, so a lookup must use exactly the
    /// double stored for the point.
    /// </summary>
    class DashboardGraphData
    {
        /// <summary>
        /// 異常度ごとのグラフデータ
        /// </summary>
        public Dictionary<WelderAbnormalLvType, GraphValues> LvValues { get; set; } = new Dictionary<WelderAbnormalLvType, GraphValues>();

        /// <summary>
        /// 異常度ごとの表示されている最新の加工データ
        /// </summary>
        public Dictionary<WelderAbnormalLvType, GraphValues> NewestLvValues { get; set; } = new Dictionary<WelderAbnormalLvType, GraphValues>();

        /// <summary>
        /// X値に対する WelderAbnormalWarningType
        /// </summary>
        public Dictionary<double, WelderAbnormalWarningType> WarningList { get; set; } = new Dictionary<double, WelderAbnormalWarningType>();

        /// <summary>
        /// MC情報
        /// </summary>
        public MachineInfo McInfo { get; set; } = new MachineInfo();

        /// <summary>
        /// グラフに表示されている最新の WelderAbnormalWarningType
        /// </summary>
        public WelderAbnormalWarningType NewestWarningType { get; set; }

        /// <summary>
        /// グラフのX軸に表示されている変数の種類
        /// </summary>
        public GraphVariableValueType GraphValueType { get; set; }

        /// <summary>
        /// グラフに表示されている日付
        /// </summary>
        public List<DateTime> DayList { get; set; }

        /// <summary>
        /// 負荷電流差のグラフ最小値
        /// </summary>
        public double AbnormalDifMin { get; set; }

        /// <summary>
        /// 負荷電流差のグラフ最大値
        /// </summary>
        public double AbnormalDifMax { get; set; }

        /// <summary>
        /// Both dictionaries get an entry for each level from GetAll before any data is added.
        /// </summary>
        public DashboardGraphData()
        {
            // The factory returns a new GraphValues on each call, so the levels it is called for
            // do not share lists.
            LvValues.Initialize(WelderAbnormalLvTypeMixin.GetAll(), _ => new GraphValues());
            NewestLvValues.Initialize(WelderAbnormalLvTypeMixin.GetAll(), _ => new GraphValues());
        }
    }

    /// <summary>
    /// Nothing links XValues, YValues and ValueInfoList. The code that fills them must keep them
    /// the same length and in the same order.
    /// </summary>
    public class GraphValues
    {
        /// <summary>
        /// X値
        /// </summary>
        public List<double> XValues { get; set; } = new List<double>();

        /// <summary>
        /// Y値
        /// </summary>
        public List<double> YValues { get; set; } = new List<double>();

        /// <summary>
        /// 各点の情報
        /// </summary>
        public List<GraphValueInfo> ValueInfoList { get; set; } = new List<GraphValueInfo>();
    }

    /// <summary>
    /// Records the period and part number a point came from, together with its coordinates and
    /// abnormality level.
    /// </summary>
    public class GraphValueInfo
    {
        /// <summary>
        /// データ開始日時
        /// </summary>
        public DateTime StartDate { get; set; }

        /// <summary>
        /// データ終了日時
        /// </summary>
        public DateTime EndDate { get; set; }

        /// <summary>
        /// 部品番号
        /// </summary>
        public string PartsNumber { get; set; }

        /// <summary>
        /// X値
        /// </summary>
        public double XValue { get; set; }

        /// <summary>
        /// Y値
        /// </summary>
        public double YValue { get; set; }

        /// <summary>
        /// 異常度
        /// </summary>
        public WelderAbnormalLvType AbnormalLv { get; set; }

        /// <summary>
        /// インスタンスを初期化
        /// </summary>
        /// <param name="startDate"></param>
        /// <param name="endDate"></param>
        /// <param name="partsNumber"></param>
        public GraphValueInfo(DateTime startDate, DateTime endDate, string partsNumber)
        {
            // Only the period and part number are set here. XValue and YValue stay 0, and
            // AbnormalLv keeps the enum's default, until the caller assigns them.
            this.StartDate = startDate;
            this.EndDate = endDate;
            this.PartsNumber = partsNumber;
        }
    }

}
