/*
 * Holds the plugin's saved settings (machine id, date, graph type and auto-update flag) on top of
 * whatever DataShareConfigBase keeps. Reading and writing go through the base class first, then
 * through an IniFlow built fresh on each call that pairs each property with a default. If the base
 * step fails, false is returned before this class's own keys are touched. The display names for
 * GraphType come from the plugin's resource table through EnumInfo.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq.Expressions;
using System.Reflection;

using Ralvero.Common.Data;
using EvlaTix.KMLib.ObjectDetections;
using EvlaTix.KMLib.ShareConfigs;

using EvlaTix.KMLib;
using static EvlaTix.ViewerPluginBase.Program;
namespace EvlaTix.ObjectDetectionResultPlugin
{
    /// <summary>
    /// グラフ表示タイプ
    /// </summary>
    public enum GraphType
    {
        [KeyValue("Name", 2)]
        TimeChart,
        [KeyValue("Name", "Circle graph")]
        CircleGraph,
        [KeyValue("Name", "Bar graph")]
        BarGraph,
        [KeyValue("Name", 3)]
        Line,
        /// <summary>
        /// An alias with the same underlying value as TimeChart, so the two names compare equal.
        /// </summary>
        Timechart = TimeChart,
    };

    public static class GraphTypeMixIn
    {
        public static List<GraphType> GetAll() => Info.GetAll();

        public static string Name(this GraphType value) => Info[value].GetName();

        static EnumInfo<GraphType> Info { get; } = new EnumInfo<GraphType>(ViewerPlugin.ResStr, "Config");
    }

    /// <summary>
    /// 設定
    /// </summary>
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    class Config : DataShareConfigBase
    {
        /// <summary>
        /// A new flow is built for every read or write, and the second argument of each Add is the
        /// default that key is registered with.
        /// </summary>
        private IniFlow<Config> GetFlow()
        {
            var flow = new IniFlow<Config>(this);

            flow.Add(x => x.McId, "");
            flow.Add(x => x.DateOnly, DateTime.Today,false);
            flow.Add(x => x.GraphType, GraphType.TimeChart);
            flow.Add(x => x.AutoUpdate, false);

            return flow;
        }

        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini)
        {
            // The base settings must read successfully before this class's keys are read at all.
            if (base.ReadInner(ini).Not()) { return false; }

            return GetFlow().Read(ini);

        }
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all)
        {
            if(base.WriteInner(ini, all).Not()) { return false; }

            return GetFlow().Write(ini, all);
        }

        protected override TargetFormType DefaultTargetType => TargetFormType.ViewerForm;

        protected override string DefaultPluginGuid => GUID;

        public override string FileNameHeader => ResStr(1);

        /// <summary>
        /// Starts empty, which matches the default the flow registers for this key.
        /// </summary>
        public string McId { get; set; } = "";
        
        /// <summary>
        /// 日付
        /// </summary>
        public DateTime DateOnly { get; set; } = DateTime.Today;

        /// <summary>
        /// グラフタイプ
        /// </summary>
        public GraphType GraphType { get; set; }

        /// <summary>
        /// 自動更新
        /// </summary>
        public bool AutoUpdate { get; set; }
        #region コンストラクタ

        public Config() {
            Clear();
        }

        #endregion コンストラクタ
        #region 定数

        /// <summary>The graph whose spans open their pictures (MainSeq.ShowMenu): the time chart of the counts</summary>
        public static class Key
        {
            public const GraphType ObjectCountGraph = GraphType.TimeChart;
        }

        /// <summary>
        /// このプラグインのGUIDを定義する
        /// </summary>
        public const string GUID = "4289E1DC-F0AC-4D70-B6BD-6B577B1BBBF2";

        #endregion 定数
        #region Private な静的メソッド

        /// <summary>
        /// Looks up text number no in this class's section of the plugin resources, and
        /// FileNameHeader uses entry 1.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(Config), no);

        #endregion Private な静的メソッド
    }
}
