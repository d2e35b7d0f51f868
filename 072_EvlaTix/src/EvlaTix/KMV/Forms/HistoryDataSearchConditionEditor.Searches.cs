using System;
using System.Collections;
using System.Collections.Generic;
using EvlaTix.KMLib;
using System.Linq;
using EvlaTix.KMV.DataSources;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// The condition editor's searches that its other parts leave out: each kind's condition, its check
    /// (none beyond the date range and machines the shared controls take) and the server's search of it,
    /// a page of rows as their columns. A kind without controls of its own shows and takes only the date range and
    /// machines, and its Reset clears its own condition (else the class's own members, which come back here or are the
    /// process start's, would run).
    /// </summary>
    public partial class HistoryDataSearchConditionEditor
    {
        private IHistoryDataSearchConditionEditor<AggregateSearchCondition> Aggregate => this;
        private IHistoryDataSearchConditionEditor<AiAlarmSearchCondition> AiAlarm => this;
        private IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition> ConsumableChange => this;
        private IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition> CraneInspection => this;
        private IHistoryDataSearchConditionEditor<HobSearchCondition> Hob => this;
        private IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition> LatestWelding => this;
        private IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition> McIndicatorData => this;
        private IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition> McPowerOnOff => this;
        private IHistoryDataSearchConditionEditor<PhotoSearchCondition> Photo => this;
        private IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition> ProcessRecord => this;

        MessageType IHistoryDataSearchConditionEditor<AggregateSearchCondition>.Type => MessageType.Aggregate;
        MessageType IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>.Type => MessageType.AiAlarm;
        MessageType IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>.Type => MessageType.ConsumableChange;
        MessageType IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>.Type => MessageType.CraneInspection;
        MessageType IHistoryDataSearchConditionEditor<HobSearchCondition>.Type => MessageType.Hob;
        MessageType IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>.Type => MessageType.LatestWeldingCondition;
        MessageType IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>.Type => MessageType.McIndicatorData;
        MessageType IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>.Type => MessageType.McPowerOnOff;
        MessageType IHistoryDataSearchConditionEditor<PhotoSearchCondition>.Type => MessageType.Photo;
        MessageType IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>.Type => MessageType.ProcessRecord;

        private readonly ImageJudgeSearchCondition _imageJudgeCondition = new ImageJudgeSearchCondition();

        public HistoryDataSearchConditionEditor()
        {
            MessageTypes = new List<MessageType>();
            SelectedMcInfos = new List<MachineInfo>();
            ExistMachine3DData = new Dictionary<string, bool>();
            ExistParts3DData = new Dictionary<string, bool>();
            IsExistQualityDatas = new Dictionary<QualityDataKey, bool>();
            // The machines that have AI alarms: those of the AI learning results (the breakdown search offers only them)
            AiAlarmMcInfosLazy = new Lazy<List<MachineInfoKey>>(() =>
            {
                var mcIds = Program.Service.GetAiLearningResultInfos().Select(x => x.Mc?.McId).ToList();
                return Program.Service.GetMcInfos().Where(x => mcIds.Contains(x.McId)).ToList();
            });
            _dbToolType = new Lazy<List<string>>(() => Program.DbManager.GetToolTypeList(out var types) ? types : new List<string>());
            SelectedAlarmContents = new List<string>();
            SelectedAlarmNos = new List<string>();
            SelectedJointLabels = new List<string>();
            SelectedLabels = new List<string>();
            SelectedMainPrograms = new List<string>();
            SelectedMaterials = new List<WorkMaterial>();
            SelectedPauseFactors = new List<GalleVio.KaizenApps.PauseReasons>();
            SelectedPcNames = new List<string>();
            SelectedToolIds = new List<string>();
            SelectedTorchNames = new List<string>();
            SelectedWeldingPowerSupplys = new List<string>();
            SelectedWireNames = new List<string>();
            SelectedWorkIds = new List<string>();
            SelectedWorkPartsNames = new List<string>();
            InitializeComponent();
        }

        private bool loaded;

        /// <summary>
        /// Runs the editor's load (the machines, the tool masters and a condition copied in) now, when the
        /// form it stands on is not shown yet; the form's later load does not repeat the condition.
        /// </summary>
        internal void EnsureLoaded()
        {
            if (loaded) return;
            loaded = true;
            HistoryDataSearchConditionEditor_Load(this, EventArgs.Empty);
        }

        /// <summary>The editor's texts named by key (section "HistoryDataSearchView")</summary>
        private static string ResStr(string name) => Program.ResStr.Get("HistoryDataSearchView", name);

        private static (IList, int, string) ToPage<TRow, TColumns>(SearchResult<TRow> res, System.Func<TRow, TColumns> toColumns)
            => (res.ResultList.Select(toColumns).ToList(), res.Count, res.Message);

        AggregateSearchCondition IHistoryDataSearchConditionEditor<AggregateSearchCondition>.Config { get; } = new AggregateSearchCondition();
        void IHistoryDataSearchConditionEditor<AggregateSearchCondition>.Validate() { }
        void IHistoryDataSearchConditionEditor<AggregateSearchCondition>.ConfigToCtl() => RangeToCtl(Aggregate.Config);
        void IHistoryDataSearchConditionEditor<AggregateSearchCondition>.CtlToConfig() => CtlToRange(Aggregate.Config);
        void IHistoryDataSearchConditionEditor<AggregateSearchCondition>.Reset() => Aggregate.Config.Clear();
        (IList, int, string) IHistoryDataSearchConditionEditor<AggregateSearchCondition>.GetData(int offset, int limit, bool forGrid)
            => ToPage(Program.Service.SearchDwhAggregate(Aggregate.Config, limit, offset), x => x.ToColumns());

        AiAlarmSearchCondition IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>.Config { get; } = new AiAlarmSearchCondition();

        ConsumableChangeSearchCondition IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>.Config { get; } = new ConsumableChangeSearchCondition();
        void IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>.Validate() { }
        void IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>.ConfigToCtl() => RangeToCtl(ConsumableChange.Config);
        void IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>.CtlToConfig() => CtlToRange(ConsumableChange.Config);
        void IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>.Reset() => ConsumableChange.Config.Clear();
        (IList, int, string) IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>.GetData(int offset, int limit, bool forGrid)
            => ToPage(Program.Service.SearchDwhConsumableChange(ConsumableChange.Config, limit, offset), x => x.ToColumns());

        CraneInspectionSearchCondition IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>.Config { get; } = new CraneInspectionSearchCondition();
        void IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>.Validate() { }
        void IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>.Reset() => CraneInspection.Config.Clear();
        // Only the date range and machines (else the class's own method would call itself)
        void IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>.ConfigToCtl() => RangeToCtl(CraneInspection.Config);
        void IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>.CtlToConfig() => CtlToRange(CraneInspection.Config);
        (IList, int, string) IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>.GetData(int offset, int limit, bool forGrid)
            => ToPage(Program.Service.SearchCraneInspection(CraneInspection.Config, limit, offset), x => x.ToColumns());

        HobSearchCondition IHistoryDataSearchConditionEditor<HobSearchCondition>.Config { get; } = new HobSearchCondition();
        void IHistoryDataSearchConditionEditor<HobSearchCondition>.Validate() { }
        void IHistoryDataSearchConditionEditor<HobSearchCondition>.ConfigToCtl() => RangeToCtl(Hob.Config);
        void IHistoryDataSearchConditionEditor<HobSearchCondition>.CtlToConfig() => CtlToRange(Hob.Config);
        void IHistoryDataSearchConditionEditor<HobSearchCondition>.Reset() => Hob.Config.Clear();
        (IList, int, string) IHistoryDataSearchConditionEditor<HobSearchCondition>.GetData(int offset, int limit, bool forGrid)
            => ToPage(Program.Service.SearchLatestHobCuttingConditions(Hob.Config, limit, offset), x => x.ToColumns());

        McIndicatorDataSearchCondition IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>.Config { get; } = new McIndicatorDataSearchCondition();
        void IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>.Validate() { }
        void IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>.ConfigToCtl() => RangeToCtl(McIndicatorData.Config);
        void IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>.CtlToConfig() => CtlToRange(McIndicatorData.Config);
        void IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>.Reset() => McIndicatorData.Config.Clear();
        (IList, int, string) IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>.GetData(int offset, int limit, bool forGrid)
            => ToPage(Program.Service.SearchDwhMcIndicatorData(McIndicatorData.Config, limit, offset), x => x.ToColumns());

        // The power on/off history is the measuring start/end search of its message type, with that search's filters
        McPowerOnOffSearchCondition IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>.Config { get; } = new McPowerOnOffSearchCondition();
        void IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>.Validate() { }
        void IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>.ConfigToCtl() => ConfigToCtl(McPowerOnOff.Config);
        void IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>.CtlToConfig() => CtlToConfig(McPowerOnOff.Config);
        void IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>.SetConditionVisibility() => SetConditionVisibility(McPowerOnOff.Config);
        void IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>.Reset() => Reset(McPowerOnOff.Config);
        (IList, int, string) IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            var config = new MeasStartEndSearchCondition(MessageType.McPowerOnOff);
            config.CopyFrom(McPowerOnOff.Config);
            return ToPage(Program.Service.SearchDwhMeasStartEnd(config, limit, offset), x => x.ToColumns());
        }

        PhotoSearchCondition IHistoryDataSearchConditionEditor<PhotoSearchCondition>.Config { get; } = new PhotoSearchCondition();
        void IHistoryDataSearchConditionEditor<PhotoSearchCondition>.Validate() { }
        void IHistoryDataSearchConditionEditor<PhotoSearchCondition>.Reset() => Photo.Config.Clear();
        // Only the date range and machines (else the class's own method would call itself)
        void IHistoryDataSearchConditionEditor<PhotoSearchCondition>.ConfigToCtl() => RangeToCtl(Photo.Config);
        void IHistoryDataSearchConditionEditor<PhotoSearchCondition>.CtlToConfig() => CtlToRange(Photo.Config);
        (IList, int, string) IHistoryDataSearchConditionEditor<PhotoSearchCondition>.GetData(int offset, int limit, bool forGrid)
            => ToPage(Program.Service.SearchDwhPhoto(Photo.Config, limit, offset), x => x.ToColumns());

        void IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>.Validate() { }
        void IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>.Reset() => ImageJudge.Config.Clear();
        void IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>.ConfigToCtl() => RangeToCtl(ImageJudge.Config);
        void IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>.CtlToConfig() => CtlToRange(ImageJudge.Config);
        (IList, int, string) IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>.GetData(int offset, int limit, bool forGrid)
            => ToPage(Program.Service.SearchDwhImageJudge(ImageJudge.Config, limit, offset), x => x.ToColumns());

        /// <summary>Shows the date range and machines of a kind whose other filters the editor leaves as the condition holds them</summary>
        private void RangeToCtl<T>(T c) where T : IDateRangeCondition, IMcIdSelectableCondition
        {
            dateRangeCtrl.SetValue(c.FromDate, c.ToDate);
            pnlMcSearch.TitleChecked = c.McIdFilterEnabled;
            RefreshSelectedMcInfos(c);
        }

        private void CtlToRange<T>(T c) where T : IDateRangeCondition, IMcIdSelectableCondition
        {
            (c.FromDate, c.ToDate) = dateRangeCtrl.GetValue();
            c.McIdFilterEnabled = pnlMcSearch.TitleChecked;
            c.SelectedMcIdList = GetSelectedMcIds();
        }

        void IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>.Validate() { }
        void IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>.ConfigToCtl() => RangeToCtl(LatestCuttingCondition.Config);
        void IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>.CtlToConfig() => CtlToRange(LatestCuttingCondition.Config);
        void IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>.Reset() => LatestCuttingCondition.Config.Clear();
        (IList, int, string) IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>.GetData(int offset, int limit, bool forGrid)
            => ToPage(Program.Service.SearchDwhLatestCuttingCondition3(LatestCuttingCondition.Config, limit, offset), x => x.ToColumns());

        LatestWeldingConditionSearchCondition IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>.Config { get; } = new LatestWeldingConditionSearchCondition();
        void IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>.Validate() { }
        void IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>.Reset() => LatestWelding.Config.Clear();
        (IList, int, string) IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>.GetData(int offset, int limit, bool forGrid)
            => ToPage(Program.Service.SearchDwhLatestWeldingCondition(LatestWelding.Config, limit, offset), x => x.ToColumns());

        ProcessRecordSearchCondition IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>.Config { get; } = new ProcessRecordSearchCondition();
        void IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>.Validate() { }
        void IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>.ConfigToCtl() => RangeToCtl(ProcessRecord.Config);
        void IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>.CtlToConfig() => CtlToRange(ProcessRecord.Config);
        void IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>.Reset() => ProcessRecord.Config.Clear();
        (IList, int, string) IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>.GetData(int offset, int limit, bool forGrid)
            => ToPage(Program.Service.SearchDwhProcessRecord(ProcessRecord.Config, limit, offset), x => x.ToColumns());
    }
}
