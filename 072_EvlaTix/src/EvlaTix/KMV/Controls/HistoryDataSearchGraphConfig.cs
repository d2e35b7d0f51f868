/*
 * Holds the settings for one history-data graph: the message type and graph type, the items placed
 * on the X, Y, second-Y and label slots, the X and Y scale settings, and the nested search and
 * indicator configs. The candidate lists XInfos, YInfos, Y2Infos and LabelInfos are recomputed on
 * every read from the current GraphType and MessageType. Changing MessageType resets the graph
 * type and then the axes, and changing GraphType resets the axes; each reset ends in Validate,
 * which runs ValidateValue on each choice against its candidate list. EditScale edits clones of
 * the scales in a dialog and stores the results both here and in Program.EditedConfig, keyed by
 * SearchConfig. Reading and writing go through an IniFlow built fresh on each access.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Enums;
using EvlaTix.KMV.Forms;
using EvlaTix.KMV.HistoryDataSearches;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMV.Controls {
    /// <summary> 履歴データグラフの設定 </summary>
    public partial class HistoryDataSearchGraphConfig : ConfigBase {
        /// <summary> グラフ種類 </summary>
        GraphType _GraphType { get; set; }
        /// <summary> メッセージ種類 </summary>
        MessageType _MessageType { get; set; }

        /// <summary> X軸の項目情報 </summary>
        public GraphItemInfo XInfo { get; set; }
        /// <summary> Y軸の項目情報 </summary>
        public GraphItemInfo Y2Info { get; set; }
        /// <summary> ラベルの項目情報 </summary>
        public GraphItemInfo LabelInfo { get; set; }

        /// <summary> X軸情報 </summary>
        public GraphScaleConfig XScale { get; private set; } = new GraphScaleConfig { IsAutoScale = true };
        /// <summary> Y軸の情報 </summary>
        public GraphScaleConfig YScale { get; private set; } = new GraphScaleConfig { IsAutoScale = true };

        /// <summary> Y軸項目情報 </summary>
        public List<GraphItemInfo> YInfoList { get; set; } = new List<GraphItemInfo>();

        /// <summary> マルチ選択時の表示用Y軸項目情報 </summary>
        public GraphItemInfo YInfoForMultiSelect => new GraphItemInfo {
            ColumnName = "",
            Text = ResStr(26),
            Order = int.MaxValue
        };

        /// <summary> マルチ選択されているか </summary>
        public bool IsMultiSelected => YInfoList.Count > 1;
        /// <summary> マルチセレクト可能な最大数 </summary>
        public int MaxYAxisCount => 4;

        /// <summary> 検索条件の設定 </summary>
        public ConfigBase SearchConfig { get; set; } = null;

        /// <summary> 稼働率インジケータ用グラフ設定 </summary>
        public McIndicatorGraphConfig McIndicatorGraphConfig { get; set; } = new McIndicatorGraphConfig();

        /// <summary> コンストラクタ </summary>
        public HistoryDataSearchGraphConfig() {
            // Assigning DefGraphType goes through the GraphType setter, which returns early if
            // _GraphType already holds that value, so no axis reset happens in that case.
            ResetGraphType();
            // Sets the default axes explicitly, because the setter call above may have skipped
            // ResetXyInfo.
            ResetXyInfo();
        }

        /// <summary> メッセージの種類 </summary>
        public MessageType MessageType {
            get => _MessageType;
            set {
                // Assigning the same value leaves the graph type and the user's axis choices
                // untouched.
                if (_MessageType == value) return;
                _MessageType = value;
                // The graph type is reset first because the default X and Y items are looked up by
                // graph type.
                ResetGraphType();
                // Still needed when the default graph type is unchanged. For example, between two
                // non-Alarm types DefGraphType stays Line, so the setter returns early and only
                // this call swaps the axes to the new message type's columns.
                ResetXyInfo();
            }
        }

        /// <summary> グラフの種類 </summary>
        public GraphType GraphType {
            get => _GraphType;
            set {
                // An equal value returns here, so re-selecting the current graph type keeps the
                // chosen axes.
                if (_GraphType == value) return;
                _GraphType = value;
                // A real change replaces XInfo and YInfoList with the new type's defaults, because
                // the candidate columns differ per graph type.
                ResetXyInfo();
            }
        }

        /// <summary>
        /// Takes the single-machine flag from whatever object is in SearchConfig, viewed through
        /// IMcIdSelectableCondition with an as cast.
        /// </summary>
        private bool IsSingleMc => (SearchConfig as IMcIdSelectableCondition).IsSingleMc();

        /// <summary> Ｘ軸候補項目 </summary>
        public List<GraphItemInfo> XInfos =>
            GraphType.Switch()
                .Case(GraphType.Trend, () => List.New(
                    new GraphItemInfo {
                        ColumnName = "",
                        Text = ResStr(16),
                        Unit = ""
                    }))
                .Case(GraphType.Pareto, () => List.New(
                    CommonColumns.GetGraphItem(MessageType.ColumnsType(), XType, "AlarmNo")))
                .Case(x => x == GraphType.Bubble && MessageType == MessageType.Alarm,
                    () => List.New(
                        CommonColumns.GetGraphItem(MessageType.ColumnsType(), XType, "NowPrgNo"),
                        CommonColumns.GetGraphItem(MessageType.ColumnsType(), XType, "OccurredPrgNo")))
                .Default(() => CommonColumns.GetGraphItems(MessageType.ColumnsType(), XType));
        /// <summary> Ｙ軸候補項目 </summary>
        public List<GraphItemInfo> YInfos =>
            GraphType.Switch()
                .Case(x => x.EqualsAny(GraphType.Pareto, GraphType.Trend), () => List.New(
                    new GraphItemInfo {
                        ColumnName = "",
                        Text = ResStr(17),
                        Unit = ResStr(18)
                    }))
                .Case(x => x == GraphType.Bubble && MessageType == MessageType.Alarm,
                    () => List.New(
                        CommonColumns.GetGraphItem(MessageType.ColumnsType(), XType, "PrgRow"),
                        CommonColumns.GetGraphItem(MessageType.ColumnsType(), XType, "OccurredRow")))
                .Default(() => CommonColumns.GetGraphItems(MessageType.ColumnsType(), YType));
        /// <summary> Ｙ軸候補項目 </summary>
        public List<GraphItemInfo> Y2Infos =>
            GraphType.EqualsAny(GraphType.Pareto)
                ? new List<GraphItemInfo> {
                    new GraphItemInfo {
                        // The Pareto second axis has no source column; its caption comes from
                        // resource 19 and its unit is a percent sign.
                        ColumnName = "",
                        Text = ResStr(19),
                        Unit = "%"
                    }
                }
                : new List<GraphItemInfo> {
                    new GraphItemInfo {
                        // Every other graph type gets one blank item, so Y2Infos is never an empty
                        // list.
                        ColumnName = "",
                        Text = "",
                        Unit = ""
                    }
                };
        /// <summary>ラベル候補項目</summary>
        public List<GraphItemInfo> LabelInfos =>
            CommonColumns.GetGraphItems(MessageType.ColumnsType(), GraphAxisType.NotGraphAxis);

        /// <summary>The graph types offered</summary>
        public List<GraphType> GraphTypes => GraphTypeMixIn.GetAll().ToList();

        /// <summary> 入力値の妥当性を確認 </summary>
        public override void Validate() {
            // This assignment goes through the GraphType setter. If ValidateValue returns a
            // different type, ResetXyInfo runs and calls Validate again; if it returns the same
            // type, the setter returns at once.
            GraphType = GraphTypes.ValidateValue(GraphType);
            // Must run after the graph type is settled, because XInfos is derived from GraphType.
            XInfo = XInfos.ValidateValue(XInfo);
            // Intersect yields the distinct entries of YInfoList, in their existing order, that
            // also appear in the current YInfos under GraphItemInfo's equality. This drops Y items
            // that the graph type no longer offers, along with any repeats.
            YInfoList.Initialize(YInfoList.Intersect(YInfos));
            // An empty selection falls back to the first candidate. For example, switching to
            // Trend leaves only the count item from resource 17 in YInfos, so an earlier column
            // selection is dropped and that item is added.
            if (!YInfoList.Any())
                YInfoList.Add(YInfos.FirstOrDefault());
            // For non-Pareto types the candidate list holds only the blank item, so Y2Info is
            // checked against that single entry.
            Y2Info = Y2Infos.ValidateValue(Y2Info);
            // LabelInfos depends only on the message type, so its order relative to the axis
            // checks does not matter.
            LabelInfo = LabelInfos.ValidateValue(LabelInfo);
        }

        /// <summary>
        /// X軸に割り当てられている属性の種類
        /// </summary>
        GraphAxisType XType =>
            GraphType.Switch()
                .Case(GraphType.Point, GraphAxisType.PointX)
                .Case(GraphType.Line, GraphAxisType.LineX)
                .Case(GraphType.Pie, GraphAxisType.PieCategory)
                .Case(x => x.EqualsAny(GraphType.Pareto, GraphType.Trend, GraphType.Bubble), GraphAxisType.PointX)
                .Exception();

        /// <summary>
        /// Y軸に割り当てられている属性の種類
        /// </summary>
        GraphAxisType YType =>
            GraphType.Switch()
                .Case(GraphType.Point, GraphAxisType.PointY)
                .Case(GraphType.Line, GraphAxisType.LineY)
                .Case(GraphType.Pie, GraphAxisType.PieCategory)
                .Case(x => x.EqualsAny(GraphType.Pareto, GraphType.Trend, GraphType.Bubble), GraphAxisType.PointY)
                .Exception();

        /// <summary> デフォルトの散布図種類 </summary>
        GraphType DefGraphType =>
            MessageType.Switch()
                .Case(MessageType.Alarm, GraphType.Bubble)
                .Default(GraphType.Line);

        /// <summary> デフォルトのＸ軸項目 </summary>
        GraphItemInfo DefXInfo {
            get {
                // Picks a column name by graph type first and then by message type. The
                // cutting-condition predicate is tested before the specific message types. Pareto
                // and Trend map to an empty name, and any combination not listed reaches
                // Exception().
                var a = GraphType.Switch()
                    .Case(GraphType.Point, () => MessageType.Switch()
                        .Case(x => x.IsCuttingCondition(), "CutterFeedRate")
                        .Case(MessageType.Alarm, "AlarmNo")
                        .Case(MessageType.RunningTimeRate, "RunningTime")
                        .Case(MessageType.CycleTime, "CutTime")
                        .Case(MessageType.ToolLength, "PauseTime")
                        .Case(x => x.IsWeldingCondition(), "WeldSpeed")
                        .Case(MessageType.SentencedData, "WorkPartsNo")
                        .Case(MessageType.KmosAbnormal, "StopTime")
                        .Case(MessageType.AlarmPredict, "LearningResultName")
                        .Case(MessageType.SparkPlugWeldTest, "ToolAxisRev")
                        .Case(MessageType.FftData, "RoughCuttingDepthAp")
                        .Case(MessageType.CondMonitoringData, "MacroNo")
                        .Case(MessageType.CondMonitoringIndTransition, "MacroNo")
                        .Exception())
                    .Case(GraphType.Line, () => MessageType.Switch()
                        .Case(x => x.IsCuttingCondition(), "CutterFeedRate")
                        .Case(MessageType.Alarm, "AlarmStartDate")
                        .Case(MessageType.RunningTimeRate, "AggregateFrom")
                        .Case(MessageType.CycleTime, "StartDate")
                        .Case(MessageType.ToolLength, "StartDate")
                        .Case(x => x.IsWeldingCondition(), "ProcessBeginDate")
                        .Case(MessageType.SentencedData, "WorkPartsNo")
                        .Case(MessageType.KmosAbnormal, "StartDate")
                        .Case(MessageType.AlarmPredict, "StartDate")
                        .Case(MessageType.SparkPlugWeldTest, "ToolAxisRev")
                        .Case(MessageType.FftData, "RoughCuttingDepthAp")
                        .Case(MessageType.DIOData, "StartDate")
                        .Case(MessageType.CondMonitoringData, "Date")
                        .Case(MessageType.CondMonitoringIndTransition, "Date")
                        .Exception())
                    .Case(GraphType.Pie, () => MessageType.Switch()
                        .Case(x => x.IsCuttingCondition(), "CutterFeedRate")
                        .Case(MessageType.Alarm, "CurrentToolName")
                        .Case(MessageType.RunningTimeRate, "EquipmentName")
                        .Case(MessageType.CycleTime, "EquipmentName")
                        .Case(MessageType.ToolLength, "PauseFactorStr")
                        .Case(x => x.IsWeldingCondition(), "JobNo")
                        .Case(MessageType.SentencedData, "WorkPartsNo")
                        .Case(MessageType.KmosAbnormal, "NextMainPrgNo")
                        .Case(MessageType.AlarmPredict, "DisplayName")
                        .Case(MessageType.SparkPlugWeldTest, "ToolSubcategoryStr")
                        .Case(MessageType.FftData, "RoughCuttingDepthAp")
                        .Case(MessageType.CondMonitoringData, "TimingStr")
                        .Case(MessageType.CondMonitoringIndTransition, "Judge")
                        .Exception())
                    .Case(GraphType.Pareto, "")
                    .Case(GraphType.Trend, "")
                    .Case(GraphType.Bubble, () => MessageType.Switch()
                        .Case(x => x.IsCuttingCondition(), "CutterFeedRate")
                        .Case(MessageType.Alarm, "OccurredPrgNo")
                        .Case(MessageType.SparkPlugWeldTest, "CutRate")
                        .Case(MessageType.FftData, "RoughCuttingDepthAp")
                        .Exception())
                    .Exception();
                // An empty name means the graph type has fixed candidates. Pareto falls back to
                // its AlarmNo item and Trend to its resource-16 item; any other name is resolved
                // through CommonColumns.
                return a.IsNullOrWhiteSpace()
                    ? XInfos.FirstOrDefault()
                    : CommonColumns.GetGraphItem(MessageType.ColumnsType(), XType, a);
            }
        }

        /// <summary> デフォルトのＹ軸項目 </summary>
        GraphItemInfo DefYInfo {
            get {
                // Same two-level lookup as DefXInfo, but for the Y slot. Pie, Pareto and Trend
                // give an empty name, and unlisted message types under Point, Line or Bubble reach
                // Exception().
                var a = GraphType.Switch()
                    .Case(GraphType.Point, () => MessageType.Switch()
                        .Case(x => x.IsCuttingCondition(), "CutRate")
                        .Case(MessageType.Alarm, "MainPrgNo")
                        .Case(MessageType.RunningTimeRate, "RunningTimeRate")
                        .Case(MessageType.CycleTime, "CycleTime")
                        .Case(MessageType.ToolLength, "ToolLength")
                        .Case(x => x.IsWeldingCondition(), "WeldCurrent")
                        .Case(MessageType.SentencedData, "StartDate")
                        .Case(MessageType.KmosAbnormal, "StopTime")
                        .Case(MessageType.AlarmPredict, "MaxAbnormalValue")
                        .Case(MessageType.SparkPlugWeldTest, "FeedRate")
                        .Case(MessageType.FftData, "CutRate")
                        .Case(MessageType.CondMonitoringData, "ToolNo")
                        .Case(MessageType.CondMonitoringIndTransition, "ToolNo")
                        .Exception())
                    .Case(GraphType.Line, () => MessageType.Switch()
                        .Case(x => x.IsCuttingCondition(), "CutRate")
                        .Case(MessageType.Alarm, "MainPrgNo")
                        .Case(MessageType.RunningTimeRate, "CutTime")
                        .Case(MessageType.CycleTime, "CycleTime")
                        .Case(MessageType.ToolLength, "PauseTime")
                        .Case(x => x.IsWeldingCondition(), "WeldCurrent")
                        .Case(MessageType.SentencedData, "FinishCount")
                        .Case(MessageType.KmosAbnormal, "StopTime")
                        .Case(MessageType.AlarmPredict, "MaxAbnormalValue")
                        .Case(MessageType.SparkPlugWeldTest, "ToolAxisRev")
                        .Case(MessageType.FftData, "CutRate")
                        .Case(MessageType.DIOData, "IndicatorValue")
                        .Case(MessageType.CondMonitoringData, "ToolNo")
                        .Case(MessageType.CondMonitoringIndTransition, "ToolNo")
                        .Exception())
                    .Case(GraphType.Pie, "")
                    .Case(GraphType.Pareto, "")
                    .Case(GraphType.Trend, "")
                    .Case(GraphType.Bubble, () => MessageType.Switch()
                        .Case(x => x.IsCuttingCondition(), "CutRate")
                        .Case(MessageType.Alarm, "OccurredRow")
                        .Case(MessageType.SparkPlugWeldTest, "RoundFeedRate")
                        .Case(MessageType.FftData, "CutRate")
                        .Exception())
                    .Exception();
                // An empty name takes the first Y candidate. For Pareto and Trend that is the
                // count item; for Pie it is the first column that CommonColumns lists as a Y
                // candidate for the current message type.
                return a.IsNullOrWhiteSpace()
                    ? YInfos.FirstOrDefault()
                    : CommonColumns.GetGraphItem(MessageType.ColumnsType(), XType, a);
            }
        }

        /// <summary> グラフ種類を再設定 </summary>
        void ResetGraphType() {
            // Goes through the setter, so a real change also resets the axes before this method's
            // own Validate call.
            GraphType = DefGraphType;
            // Runs even when the setter returned early, so the current choices are always checked
            // against the candidates.
            Validate();
        }

        /// <summary> X軸、Y軸情報を再設定 </summary>
        void ResetXyInfo() {
            // Set through the property directly, which has no side effects; any checking happens
            // only in the Validate call below.
            XInfo = DefXInfo;
            // The Y selection becomes exactly one default item, which also leaves multi-select
            // mode.
            YInfoList.Initialize(new[] { DefYInfo });
            // Reconciles the defaults with the candidate lists. For example, a default Y item that
            // is absent from YInfos is dropped and replaced by the first candidate.
            Validate();
        }

        /// <summary> 目盛設定を編集 </summary>
        public void EditScale(Form owner) {
            // The dialog receives clones, so cancelling leaves XScale and YScale untouched. The
            // second minus-scale flag is true if any selected Y item or Y2Info supports negative
            // values, because both share one Y scale.
            using (var view = new SelectFftGraphScaleForm {
                IsCuttingCond2d = true,
                Items = new List<GraphScaleConfig> { XScale.Clone(), YScale.Clone() },
                ItemIsSupportedMinusScales = new List<bool> {
                    XInfo.IsSupportedMinusScale,
                    YInfoList.Any(x => x.IsSupportedMinusScale) || Y2Info.IsSupportedMinusScale
                }
            })
                if (view.ShowDialogAndDispose(owner).IsNotOk()) return;
                else {
                    // Index 0 is X and index 1 is Y, matching the order of Items passed to the
                    // dialog.
                    XScale = view.Items[0];
                    YScale = view.Items[1];
                    // Also records the new scales in the program-wide edited config under the
                    // current SearchConfig.
                    Program.EditedConfig.HistoryGraphScales.SetX(SearchConfig, XScale);
                    Program.EditedConfig.HistoryGraphScales.SetY(SearchConfig, YScale);
                }
        }

        /// <summary>
        /// Looks up display text by number in the "CuttingCondGraphCtrl" resource table.
        /// </summary>
        static string ResStr(int no) =>
            Program.ResStr.Get("CuttingCondGraphCtrl", no);

        /// <summary> Ｘ軸項目選択の有効無効が変更できるか </summary>
        public bool XInfoVisible => true;

        /// <summary> Ｙ軸項目選択の有効無効が変更できるか </summary>
        public bool YInfoVisible => GraphType.EqualsAny(GraphType.Pie).Not();

        /// <summary> ラベル項目選択の有効無効が変更できるか </summary>
        public bool LabelInfoVisible => GraphType.EqualsAny(GraphType.Point);

        /// <summary> 目盛設定の有効無効が変更できるか </summary>
        public bool ScaleEditable => GraphType.EqualsAny(GraphType.Pie).Not();

        /// <summary> 凡例を表示するか </summary>
        public bool LegendVisible => GraphType.EqualsAny(GraphType.Trend, GraphType.Bubble);
        /// <summary> マルチセレクトとグラフ種類選択ボタンの設定が変更可能か </summary>
        public bool CanMultiSelect => GraphType.EqualsAny(GraphType.Line);


        /// <summary> 凡例のタイトルテキスト </summary>
        public string LegendTitle =>
            MessageType == MessageType.Alarm
                ? ResStr(20)
                : (MessageType.IsCuttingCondition() || MessageType == MessageType.FftData)
                    ? ResStr(21)
                    : "";
        /// <summary> バブルの項目名 </summary>
        public string BubbleSizeName =>
            MessageType == MessageType.Alarm
                ? ResStr(22)
                : (MessageType.IsCuttingCondition() || MessageType == MessageType.FftData)
                    ? ResStr(23)
                    : "";


        #region ReadWrite

        /// <summary> 読み込み </summary>
        protected override bool ReadInner(IniBase ini) =>
            Flow.Read(ini);
        /// <summary> 書き込み </summary>
        protected override bool WriteInner(IniBase ini, bool all) =>
            Flow.Write(ini, all);

        /// <summary>
        /// Built anew on each access, so it always binds the current XScale, YScale, SearchConfig
        /// and McIndicatorGraphConfig instances. This matters because EditScale replaces the scale
        /// objects.
        /// </summary>
        IniFlow<HistoryDataSearchGraphConfig> Flow {
            get {
                var ret = new IniFlow<HistoryDataSearchGraphConfig>(this);
                // Each scale is saved as its own child config under its property name.
                ret.AddChildConfig(XScale, nameof(XScale));
                ret.AddChildConfig(YScale, nameof(YScale));
                // The backing fields are bound instead of the properties, so loading a message
                // type or graph type does not trigger the resets that would overwrite XInfo and
                // YInfoList. The fallbacks are MessageType.Instrument and the default graph type
                // for the message type current when the flow is built.
                ret.Add(x => x._MessageType, MessageType.Instrument);
                ret.Add(x => x._GraphType, DefGraphType);
                // The axis items are stored as serialized strings, so they are read and written by
                // custom steps rather than by simple bindings.
                ret.AddRead(() => {
                    // A missing key falls back to the serialized form of an empty GraphItemInfo.
                    XInfo = GraphItemInfo.Parse(ret.Ini.GetValue(nameof(XInfo), new GraphItemInfo().GetSerializedStr()));
                    Y2Info = GraphItemInfo.Parse(ret.Ini.GetValue(nameof(Y2Info), new GraphItemInfo().GetSerializedStr()));
                    LabelInfo = GraphItemInfo.Parse(ret.Ini.GetValue(nameof(LabelInfo), new GraphItemInfo().GetSerializedStr()));
                    // The three single items above stay in the flow's current section; the Y list
                    // is read from a separate section named YInfoList.
                    ret.Ini.Section = nameof(YInfoList);
                    var items = ret.Ini.GetItems();
                    // Only keys starting with "YInfoList_" are kept. Other keys become empty
                    // strings and are removed, and the rest are parsed in the order GetItems
                    // returns them.
                    YInfoList = items.Select(x => x.Key.StartsWith(nameof(YInfoList) + "_") ? x.Value : "")
                        .RemoveNullOrWhiteSpace()
                        .ToList(GraphItemInfo.Parse);
                });
                // Mirrors the read step: the scalar items are written first, and the section is
                // switched only afterwards.
                ret.AddWrite(() => {
                    var ini = ret.Ini;
                    ini.SetValue(nameof(XInfo), XInfo.GetSerializedStr());
                    ini.SetValue(nameof(Y2Info), Y2Info.GetSerializedStr());
                    ini.SetValue(nameof(LabelInfo), LabelInfo.GetSerializedStr());
                    ini.Section = nameof(YInfoList);
                    // Each item is written under its list index, so two Y items become YInfoList_0
                    // and YInfoList_1.
                    YInfoList.ForEach((i, x) => ini.SetValue($"{nameof(YInfoList)}_{i}", x.GetSerializedStr()));
                });
                // The search condition and the indicator graph settings are persisted as nested
                // child configs after the graph's own values.
                ret.AddChildConfig(SearchConfig, nameof(SearchConfig));
                ret.AddChildConfig(McIndicatorGraphConfig, nameof(McIndicatorGraphConfig));
                return ret;
            }
        }
        #endregion
    }
}
