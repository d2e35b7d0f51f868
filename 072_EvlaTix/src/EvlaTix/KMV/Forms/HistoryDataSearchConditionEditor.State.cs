/*
 * Holds the search conditions for every history data type and moves them between the editor's
 * controls, the search service and the caller's dictionaries. Conditions maps each type's
 * MessageType to its Config and is rebuilt on every read, so CopyFromSearches, CopyToSearches and
 * GetCondition all work on the same per-type Config values. The welding condition interface mostly
 * forwards to LatestWelding, but its searches run on a copy of Welding.Config and then refresh the
 * parent form's welding coefficient. The machine list and the full access IDs are fetched together
 * on first use, cached, and filtered by CurrentMessageType on every read of Mcs.
 */
using Ralvero;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.Enums;
using GalleVio.KaizenApps;
using GalleVio.SqlServerModel;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;

using static EvlaTix.KMV.Program;

namespace EvlaTix.KMV.Forms
{
    public partial class HistoryDataSearchConditionEditor : ConfigCtlBase, IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>,
        IHistoryDataSearchConditionEditor<AggregateSearchCondition>, IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>,
        IHistoryDataSearchConditionEditor<HobSearchCondition>, IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>, IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>,
        IHistoryDataSearchConditionEditor<PhotoSearchCondition>, IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>,
        IHistoryDataSearchConditionEditor<AlarmSearchCondition>, IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>, IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>, IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>, IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>, IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>, IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>,
        IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>, IHistoryDataSearchConditionEditor<ToolingListSearchCondition>,
        IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>
    {
        #region 溶接条件のみのプロパティ
        WeldingConditionSearchCondition IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>.Config => LatestWelding.Config;
        MessageType IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>.Type => MessageType.WeldingCondition;
        void IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>.ConfigToCtl() => LatestWelding.ConfigToCtl();
        void IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>.CtlToConfig() => LatestWelding.CtlToConfig();
        (IList, int, string) IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // The search runs on a fresh copy, so nothing the service call does reaches the stored
            // Welding.Config; note the call takes limit before offset.
            var condition = new WeldingConditionSearchCondition();
            condition.CopyFrom(Welding.Config);
            var res = Service.SearchDwhWeldingCondition(condition, limit, offset);
            // Runs after every page fetch, so the graph's coefficient follows the machine filter
            // that was current when this search was made.
            RefreshWeldingCoefficient();

            // Each result row becomes its column form; the count and message come back from the
            // service unchanged.
            return (res.ResultList.Select(s => s.ToColumns()).ToList(), res.Count, res.Message);
        }
        // The latest welding conditions' own loading and taking of the controls (the welding conditions use them):
        // without them both would reach the editor's ConfigToCtl/CtlToConfig, which come back here.
        void IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>.ConfigToCtl()
        {
            // Loads the date range, sort column and machine filter from LatestWelding.Config into
            // the controls, with the sort column resolved against the welding condition columns.
            var condition = LatestWelding.Config;
            dateRangeCtrl.SetValue(condition.FromDate, condition.ToDate);
            this.SetSortColumn<EvlaTix.IXNEVEL.DataSources.WeldingConditionColumns>(condition.SortColumn, condition.Acending);
            pnlMcSearch.TitleChecked = condition.McIdFilterEnabled;
            // Rebuilds SelectedMcInfos from the condition's ID list, so the machine panel matches
            // the loaded filter.
            RefreshSelectedMcInfos(condition);
        }
        void IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>.CtlToConfig()
        {
            // The reverse of ConfigToCtl: every control value is written back onto
            // LatestWelding.Config.
            var condition = LatestWelding.Config;
            (condition.FromDate, condition.ToDate) = dateRangeCtrl.GetValue();
            condition.SortColumn = sortColumnCtrl.PropertyName;
            condition.Acending = sortColumnCtrl.Ascending;
            condition.McIdFilterEnabled = pnlMcSearch.TitleChecked;
            // The ID list is written even when the filter is unchecked; McIdFilterEnabled alone
            // decides whether it is used.
            condition.SelectedMcIdList = GetSelectedMcIds();
        }

        /// <summary>
        /// The search form's coefficient for the graph's leg length lines: the server's coefficient for
        /// the wire of the one machine searched; none when no single machine is.
        /// </summary>
        private void RefreshWeldingCoefficient()
        {
            // Only a HistoryDataSearchForm parent holds a coefficient, so under any other parent
            // this does nothing.
            if (!(ParentForm is HistoryDataSearchForm form))
                return;
            // A filter that is off counts as no machines. For example, filter off gives 0 IDs and
            // a null coefficient; two selected IDs also give null.
            var mcIds = Welding.Config.McIdFilterEnabled ? Welding.Config.SelectedMcIdList : new List<string>();
            // One selected ID that is not in Mcs, for example after the current type's full access
            // filter removed it, also gives null.
            var mc = mcIds.Count == 1 ? Mcs.FirstOrDefault(x => x.McId == mcIds[0]) : null;
            // The coefficient is looked up by the machine's wire diameter, wire type, gas and
            // protruding length.
            form.WeldingCoefficient = mc == null ? null : Service.GetWeldingCoefficient(new MachineInfoKey
            {
                WireDiameter = mc.WireDiameter, WireType = mc.WireType, Gas = mc.Gas, ProtrudingLength = mc.ProtrudingLength,
            });
        }
        void IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>.SetConditionVisibility() => LatestWelding.SetConditionVisibility();
        // Clears the stored LatestWelding condition, not the controls; they change only through
        // ConfigToCtl.
        void IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>.Reset() => LatestWelding.Config.Clear();
        // The welding conditions have no rule to check, so this never rejects.
        void IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>.Validate() {}

        #endregion

        #region McT
        // Cache of every machine, filled on first read by RefreshMcs. After a failed fetch it
        // holds an empty list, not null, so it is not fetched again.
        private List<MachineInfo> _AllMcs {get; set;}
        // Full access machine IDs, stored upper-cased so that IsFullAccessMcId can match them
        // case-insensitively.
        private System.Collections.ObjectModel.ReadOnlyCollection<string> _FullAccessMcIds {get; set;}
        #endregion

        public MessageType CurrentMessageType {get; private set;}
        public List<MachineInfo> SelectedMcInfos {get; private set;}

        public Dictionary<string,bool> ExistMachine3DData {get;}
        public Dictionary<string,bool> ExistParts3DData {get;}
        private Dictionary<QualityDataKey, bool> IsExistQualityDatas {get; set;}

        public List<MessageType> MessageTypes {get;}

        private Lazy<List<MachineInfoKey>> AiAlarmMcInfosLazy {get;}
        private bool DoneInitCondition {get; set;}
        public bool IsPlacedOnNonMainForm {get; set;}
        private readonly Lazy<List<string>> _dbToolType;

        private List<string> SelectedAlarmContents;
        private List<string> SelectedAlarmNos;
        private List<string> SelectedJointLabels;
        private List<string> SelectedLabels;
        private List<string> SelectedMainPrograms;
        private List<WorkMaterial> SelectedMaterials;
        private List<PauseReasons> SelectedPauseFactors;
        private List<string> SelectedPcNames;
        private List<string> SelectedToolIds;
        private List<string> SelectedTorchNames;
        private List<string> SelectedWeldingPowerSupplys;
        private List<string> SelectedWireNames;
        private List<string> SelectedWorkIds;
        private List<string> SelectedWorkPartsNames;
        public (DateTime, DateTime) CurrentDateRange => dateRangeCtrl.GetValue();
        public bool McInfoSearchEnabled => pnlMcSearch.TitleChecked;
        public string SelectedMcIdAtProcessEnd => ProcessEnd.Config.SelectedMcIdList.FirstOrDefault("");

        #region パブリックメソッド

        /// <summary>引数のSearchesの検索条件を現在の検索条件にコピーする。
        /// <para>InitForConfigCopiedも呼び出される。</para></summary>
        public void CopyFromSearches(Dictionary<MessageType, ConfigBase> searches)
        {
            // Each key of Conditions must be in searches; a missing type makes the Dictionary
            // indexer throw KeyNotFoundException before InitForConfigCopied runs, with earlier
            // types already copied.
            foreach(var (messageType, configBase) in Conditions)
                configBase.CopyFrom(searches[messageType]);

            // Runs only after every condition has been copied, so it sees the whole new set.
            InitForConfigCopied();
        }

        /// <summary>検索条件の情報の現在のものを引数のSearchesにコピーする。</summary>
        public void CopyToSearches(Dictionary<MessageType, ConfigBase> searches)
        {
            // The caller's dictionary must already hold a ConfigBase for every type; each one gets
            // this editor's values copied into it.
            foreach(var (messageType, configBase) in Conditions)
                searches[messageType].CopyFrom(configBase);
        }

        public void InitTypeAndCondition(MessageType type, ConfigBase condition)
        {
            // Appended without a check, so calling this twice with one type lists that type twice.
            MessageTypes.Add(type);

            // A type that has no entry in Conditions throws here, before DoneInitCondition is set.
            GetCondition(type).CopyFrom(condition);

            DoneInitCondition = true;
        }

        // Milling uses the per-revolution units and the rest use plain length, each in inch or mm
        // as the account's unit gives: inch with isMill gives InchRev, mm without it gives Mm.
        private RangeConfigLengthUnitType GetCurrentRangeLength(bool isMill) =>
            isMill
                ? (Service.AccountLengthUnit.IsInch() ? RangeConfigLengthUnitType.InchRev : RangeConfigLengthUnitType.MmRev)
                : (Service.AccountLengthUnit.IsInch() ? RangeConfigLengthUnitType.Inch : RangeConfigLengthUnitType.Mm);

        // Built anew on every read, so the list holds the controls as they are at that moment.
        private List<CheckableItemSelectCtrl> GetToolCondSelectCtrls => new List<CheckableItemSelectCtrl>
        {
            selectToolMakerCtrl, selectToolMajorTypeCtrl, selectToolMinorTypeCtrl, selectToolMaterialCtrl, selectHeadTypeCtrl
        };
        // Every checkable condition panel, in one list so that they can be handled together; like
        // the tool list it is rebuilt on each access.
        private List<CheckablePanel> SearchCtrls => new List<CheckablePanel>
        {
            dateRangeCtrl, sCtrlModalF, sCtrlModalS, sCtrlSMPerMin, sCtrlSRpm, sCtrlFMmMin, sCtrlFMmRev, DiaRangeCtrl, wireFeedRateRangeCtrl,
            weldCurrentRangeCtrl, toolSelectCtrl, pnlMcSearch, toolNoSelectCtrl, toolTypeSelectCtrl, workPartsNoSelectCtrl,
            processNameSelectCtrl, productionPlanIdSelectCtrl, ctrlG9495, ctrlG9697, selectToolMakerCtrl, selectToolMajorTypeCtrl,
            selectToolMinorTypeCtrl, selectToolMaterialCtrl, selectHeadTypeCtrl, EqTypeCtrl, McTypeCtrl, usedToolSelectCtrl,
            pnlLearningResultNameSelect, aiAlarmResultPanel, ctrlToolModelNoSelect, ctrlToolHolderNoSelect, ctrlToolArborNoSelect,
            robotBaseBRangeCtrl, weldingWeightRangeCtrl, legLengthRangeCtrl, chkModalGCodeSelect,
            chkAlmAbnormality, cameraNameSelectCtrl, photoTimingSelectCtrl, isDriveRecorderSelectCtrl,ctrlModule, ctrlHobOuterDiameter, ctrlHobCutterNum, ctrlPressureAngle, ctrlHobThreads,
            ctrlLeadAngle, ctrlWorkOuterDiameter, ctrlWorkTeethNum, ctrlToothWidth, ctrlSecondToothWidth,DataNameSelectCtrl,mcIndicatorNameSelectCtrl,
            consumableNameSelectCtrl, imageJudgeConfigNameSelectCtrl, imageJudgeTypeSelectCtrl,chkStopMCodeSelect
        };

        // A new dictionary on each access; two editors reporting the same Type would make the
        // collection initializer throw ArgumentException.
        public Dictionary<MessageType, ConfigBase> Conditions => new Dictionary<MessageType, ConfigBase>
        {
            {CuttingCondition.Type, CuttingCondition.Config},
            {Alarm.Type, Alarm.Config},
            {Aggregate.Type, Aggregate.Config},
            {ProcessEnd.Type, ProcessEnd.Config},
            {MeasStartEnd.Type, MeasStartEnd.Config},
            {ProcessPause.Type, ProcessPause.Config},
            {McPowerOnOff.Type, McPowerOnOff.Config},
            {LatestCuttingCondition.Type, LatestCuttingCondition.Config},
            {Welding.Type, Welding.Config},
            {LatestWelding.Type, LatestWelding.Config},
            {CuttingChipsChange.Type, CuttingChipsChange.Config},
            {ProductionVolume.Type, ProductionVolume.Config},
            {ProcessStop.Type, ProcessStop.Config},
            {AiAlarm.Type, AiAlarm.Config},
            {ProcessStart.Type, ProcessStart.Config},
            {ToolingList.Type, ToolingList.Config},
            {AnonymousCuttingCondition.Type, AnonymousCuttingCondition.Config},
            {Photo.Type, Photo.Config},
            {Hob.Type, Hob.Config},
            {ProcessRecord.Type, ProcessRecord.Config},
            {McIndicatorData.Type, McIndicatorData.Config},
            {ConsumableChange.Type, ConsumableChange.Config},
            {CraneInspection.Type, CraneInspection.Config},
            {ImageJudge.Type, ImageJudge.Config},
        };
        // Throws KeyNotFoundException for a type that is not a key above.
        public ConfigBase GetCondition(MessageType type) => Conditions[type];

        // Follows CurrentMessageType, so the result changes when the current type changes.
        public ConfigBase GetCurrentCondition() => GetCondition(CurrentMessageType);

        // Both ranges are built anew on each read; the double range runs up to 999999.9999 and the
        // integer range up to 999999.
        private Range<double> DoubleRange => Range.New(0d, 999999.9999, 0.0001);
        private Range<int> IntRange => Range.New(0, 999999, 1);
        #endregion

        #region EventHandelrs

        // The ref parameter lets SelectItems replace the stored list with the new selection.
        private void btnAlarmContent_Click(object sender, EventArgs e) => SelectItems(chkAlarmContent.Text, ref SelectedAlarmContents);

        // The check is passed to SelectItems; when it returns false, message 207 is shown and the
        // selection is refused.
        private void btnAlarmNo_Click(object sender, EventArgs e) => SelectItems(chkAlarmNo.Text, ref SelectedAlarmNos, x =>
        {
            // Any entry that matches [^0-9], that is, holds a character that is not a digit, fails
            // the whole list: "120" passes and "12A" fails.
            if (x.Any(y => y.IsMatch("[^0-9]")))
            {
                MsgBox.Show(ResStr(207));
                return false;
            }
            return true;
        });

        private void btnJointLabel_Click(object sender, EventArgs e) => SelectItems(chkJointLabel.Text, ref SelectedJointLabels);

        private void btnLabel_Click(object sender, EventArgs e) => SelectItems(chkLabel.Text, ref SelectedLabels);

        private void btnMainProgram_Click(object sender, EventArgs e) => SelectItems(chkMainProgram.Text, ref SelectedMainPrograms);

        private void btnMcSelect_Click(object sender, EventArgs e)
        {
            try
            {
                // Only machines whose major type belongs to the current message type can be
                // chosen.
                var majorTypes = CurrentMessageType.MajorTypes();
                var mcs = Mcs.Where(x => majorTypes.Contains(x.MajorType)).ToList();
                Func<GalleVio.IMachineInfoLite, bool> overrideCond = null;
                // When the only major type is a no-logger type, overrideCond accepts every
                // machine, changing how SelectItems decides which machines are allowed.
                if (majorTypes.Count == 1 && majorTypes.Any(x => x.IsNoLogger()))
                    overrideCond = _ => true;
                // No upper limit on the number of machines; the fifth argument is true only when
                // the message type covers two or more major types.
                var r = mcs.SelectItems(this, SelectedMcInfos, false, int.MaxValue,
                    majorTypes.Count >= 2,
                    overrideCond
                    );

                // An empty result keeps the previous selection, so clearing every machine from
                // this dialog is not possible.
                if (r.Count <= 0) return;
                SelectedMcInfos = r;
                OnCtlChange(true);
            }
                catch(Exception ex)
            {
                // Errors are reported with SetErr and the selection is left as it was.
                SetErr(ex);
                return;
            }
        }
        #endregion

        internal List<MachineInfo> Mcs
        {
            get
            {
                // The first read fetches from the service; later reads use the cache.
                if (_AllMcs == null)
                    RefreshMcs();

                // Filtering works on a copy, so the cache keeps every machine for the next read
                // under another message type.
                var mcs = _AllMcs.ToList();
                if (CurrentMessageType.IsFullAccessMcOnly())
                    mcs = mcs.Where(x => IsFullAccessMcId(x.McId)).ToList();

                if (CurrentMessageType == MessageType.BreakDown)
                {
                    // For BreakDown only machines with AI alarm info are kept; a null lazy value
                    // leaves an empty ID list, and so no machines at all.
                    var mcIds = AiAlarmMcInfosLazy.Value?.Select(x => x.McId).ToList() ?? new List<string>();
                    mcs = mcs.Where(x => mcIds.Contains(x.McId)).ToList();
                }
                return mcs;
            }
        }
        // The argument is upper-cased to match the cache, so "ab1" and "AB1" are treated alike; a
        // null ID throws.
        public bool IsFullAccessMcId(string mcId) => FullAccessMcIds.Contains(mcId.ToUpper());
        private System.Collections.ObjectModel.ReadOnlyCollection<string> FullAccessMcIds
        {
            get
            {
                if (_FullAccessMcIds == null)
                    RefreshMcs();
                return _FullAccessMcIds;
            }
        }
        private void RefreshMcs()
        {
            try
            {
                // Both lists come from one service call shown with a progress display, so they
                // always refresh together.
                var (allMcInfoKeys, fullAccessMcIds) = Skin.Progress(ResStr(208), () => Service.GetAllMcInfosAndFullAccessMcIds());
                _AllMcs = allMcInfoKeys.ToMachineInfos();
                _FullAccessMcIds = fullAccessMcIds.ToList(x => x.ToUpper()).AsReadOnly();
                return;
            }
            catch (Exception ex)
            {
                // Empty values rather than null stop both properties from calling the service
                // again on every read after a failure.
                _AllMcs = new List<MachineInfo>();
                _FullAccessMcIds = new List<string>().AsReadOnly();
                // The error is shown asynchronously, and callers carry on with empty machine
                // lists.
                ShowErrMsgBoxAsync(ex);
                return;
            }
        }
    }
}
