/*
 * Contracts and enumerations for machine, cutting, alarm and message data. The interfaces cover
 * alarm-time machine and robot state, cutting conditions, general machine data, message records,
 * potential values and per-date production plans; they hold no logic, so implementers supply every
 * value. The enums cover shifts, share operations, aggregation periods and message kinds.
 * MessageType gives many kinds several alias names with the same number, so code that stores or
 * compares a MessageType works on that number, not on the name used.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Work;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Every member is read-write. Nullable members such as RunState, the overrides and the current
    /// tool fields let an implementer report no value. ArcTime, the job and step numbers and the
    /// axis coordinates are plain values with no empty state.
    /// </summary>
    public interface IAlmCommonData
    {
        string WorkId { set; get; }
        string PartsName { set; get; }
        string PartsNum { set; get; }
        string ProcessName { set; get; }
        string Material { set; get; }
        int? RunState { set; get; }
        string MainPrgNo { set; get; }
        string NowPrgNo { set; get; }
        DateTime? NowPrgUpdateDate { set; get; }
        double? CurrentMainAxisOverride { set; get; }
        double? CurrentFeedOverrideRate { set; get; }
        int? PrgRow { set; get; }
        string CurrentSeqNo { set; get; }
        int? CurrentToolNo { set; get; }
        string CurrentToolNameDetails { set; get; }
        string CurrentToolName { set; get; }
        double? CurrentToolLength { set; get; }
        double? CurrentToolDiameter { set; get; }
        string CurrentModelNo1 { set; get; }
        string CurrentModelNo2 { set; get; }
        string CurrentModelNo3 { set; get; }
        string WorkerName { set; get; }
        WelderOperatingMode? WelderOperatingMode { set; get; }
        double ArcTime { set; get; }
        int CallerJobNo { set; get; }
        int CallerStepNo { set; get; }
        bool IsAbnormality { set; get; }
        /// <summary>
        /// The machine-tool axes X to C in absolute, machine and tool-offset form are plain
        /// doubles, so 0 cannot be told apart from a missing reading.
        /// </summary>
        double AbsoluteX { set; get; }
        double AbsoluteY { set; get; }
        double AbsoluteZ { set; get; }
        double MachineX { set; get; }
        double MachineY { set; get; }
        double MachineZ { set; get; }
        double TOffsetMachineX { set; get; }
        double TOffsetMachineY { set; get; }
        double TOffsetMachineZ { set; get; }
        double AbsoluteW { set; get; }
        double AbsoluteU { set; get; }
        double AbsoluteV { set; get; }
        double AbsoluteA { set; get; }
        double AbsoluteB { set; get; }
        double AbsoluteC { set; get; }
        double MachineA { set; get; }
        double MachineB { set; get; }
        double MachineC { set; get; }
        double TOffsetMachineA { set; get; }
        double TOffsetMachineB { set; get; }
        double TOffsetMachineC { set; get; }
        /// <summary>
        /// From LogNo on, the robot position, Euler angles, slide and extra axes are all nullable,
        /// unlike the machine-tool axes above.
        /// </summary>
        int? LogNo { set; get; }
        int? RobotSp { set; get; }
        double? RobotX { set; get; }
        double? RobotY { set; get; }
        double? RobotZ { set; get; }
        double? EulerA { set; get; }
        double? EulerB { set; get; }
        double? EulerC { set; get; }
        double? SlideR { set; get; }
        double? SlideS { set; get; }
        double? SlideT { set; get; }
        double? PosU { set; get; }
        double? PosV { set; get; }
        double? PosW { set; get; }
        double? PosJ { set; get; }
        double? PosK { set; get; }
        double? PosL { set; get; }
    }

    /// <summary>
    /// 日勤・夜勤区分
    /// </summary>
    public enum DayTimeClassType
    {
        /// <summary>
        /// Each member has two keys, Name and ShortName, numbered 1 to 4; DayTime is 0 and so is
        /// the default.
        /// </summary>
        [KeyValue("Name", 1)]
        [KeyValue("ShortName", 2)]
        DayTime,
        [KeyValue("Name", 3)]
        [KeyValue("ShortName", 4)]
        NightTime,
    }

    /// <summary>
    /// Delete is 0, so a default or unset value means Delete, not Add; putting a member before
    /// Delete would change that.
    /// </summary>
    public enum DataShareOperationType
    {
        Delete,
        Add,
    }

    /// <summary>
    /// None is 0 and Daily to Qdc are 1 to 5 in order, so Qdc and Daily are separate values even
    /// though both summaries read 日.
    /// </summary>
    public enum AggregateType
    {
        None,
        /// <summary>
        /// 日
        /// </summary>
        Daily,
        /// <summary>
        /// 週
        /// </summary>
        Weekly,
        /// <summary>
        /// 月
        /// </summary>
        Monthly,
        /// <summary>
        /// 15分
        /// </summary>
        Min15,
        /// <summary>
        /// 日 (the days of the production load study)
        /// </summary>
        Qdc,
        /// <summary>
        /// Week, Month and Day equal Weekly, Monthly and Daily. DailyReport and IsNotOperating also
        /// equal Daily (1), so once stored none of these can be told apart from Daily, and a switch
        /// may label only one of them.
        /// </summary>
        Week = Weekly,
        Month = Monthly,
        Day = Daily,
        DailyReport = Daily,
        IsNotOperating = Daily,
    }

    /// <summary>
    /// Attribute is 0 and the default.
    /// </summary>
    public enum DataShareInfoType
    {
        Attribute,
        Machinery,
    }

    /// <summary>
    /// Every member but ProcessIdentificationName is read-write. Many condition values are
    /// nullable, so absent readings can stay null. The numeric Standard and St-prefixed fields, the
    /// tool category codes and the force and time totals are plain numbers with no empty state.
    /// </summary>
    public interface ICuttingCondition
    {
        string McId { set; get; }
        string Country { set; get; }
        string Company { set; get; }
        string Factory { set; get; }
        string Building { set; get; }
        string LineName { set; get; }
        string EquipmentName { set; get; }
        string EquipmentType { set; get; }
        double? MaxAxisRev { set; get; }
        double? MaxFeedRate { set; get; }
        string NCUnit { set; get; }
        double? ToolAxisRev { set; get; }
        double? WorkAxisRev { set; get; }
        double? CutRate { set; get; }
        double? FeedRate { set; get; }
        double? RoundFeedRate { set; get; }
        double? CutterFeedRate { set; get; }
        bool? LubricationPresence { set; get; }
        double? AverageResistance { set; get; }
        string MainPrgName { set; get; }
        string SubPrgName { set; get; }
        string ProcessName { set; get; }
        int? PrgRow { set; get; }
        double? ProcessingDiameterMax { set; get; }
        double? ProcessingDiameterMin { set; get; }
        double? CuttingLength { set; get; }
        double? FeedOverride { set; get; }
        double? MainAxisOverride { set; get; }
        double? CutTime { set; get; }
        double? CutLength { set; get; }
        string Material { set; get; }
        string HeatTreatmentSymbol { set; get; }
        string WorkPartsName { set; get; }
        string WorkPartsNo { set; get; }
        /// <summary>
        /// ToolNo and ToolId are strings here, while IAlmCommonData holds the current tool number
        /// as int?, so moving a value between the two needs a conversion.
        /// </summary>
        string ToolNo { set; get; }
        string ToolName { set; get; }
        int ToolCategory { set; get; }
        int ToolSubcategory { set; get; }
        int ToolChipMaker { set; get; }
        string ToolModelNo { set; get; }
        int ToolSubstrate { set; get; }
        int? CuttingRoughness { set; get; }
        int? CutterHeadType { set; get; }
        double? SetLengthPerDia { set; get; }
        double? LifeTime { set; get; }
        int? LifeCount { set; get; }
        int CutterHeadMaker { set; get; }
        string CutterHeadModelNo { set; get; }
        string HolderModelNo { set; get; }
        string ArborModelNo { set; get; }
        double ConnectionArborDia { set; get; }
        /// <summary>
        /// UpdateDate and ProcessBeginDate are DateTime while StandardCCCreateDate is
        /// DateTimeOffset, so comparing them needs a conversion that fixes the offset of the
        /// DateTime side.
        /// </summary>
        DateTime UpdateDate { set; get; }
        DateTime ProcessBeginDate { set; get; }
        string WorkId { set; get; }
        string ToolId { set; get; }
        double? MeasWorkRev { set; get; }
        double? MeasToolRev { set; get; }
        double? MeasCutRate { set; get; }
        double? MeasFeedRate { set; get; }
        double? MeasRoundFeedRate { set; get; }
        double? MeasCutterFeedRate { set; get; }
        double? ModalS { set; get; }
        double? SRpm { set; get; }
        double? SMPerMin { set; get; }
        string G9495 { set; get; }
        double? ModalF { set; get; }
        double? FMmMin { set; get; }
        double? FMmRev { set; get; }
        string DataAttributeStr { set; get; }

        string GuId { set; get; }
        double ImpPotential { set; get; }
        double StandardCutSpeed { set; get; }
        double StandardFeedPerRev { set; get; }
        double StandardFeedPerCutter { set; get; }
        double StandardFeedRate { set; get; }
        double StandardRpm { set; get; }
        string StandardCCCreator { set; get; }
        double CalcToolLength { set; get; }
        int StToolCategory { set; get; }
        int StToolSubcategory { set; get; }
        int StWorkMaterial { set; get; }
        double StToolDiaMin { set; get; }
        double StToolDiaMax { set; get; }
        double StLength_DiaMax { set; get; }
        int StCuttingRoughness { set; get; }
        DateTimeOffset StandardCCCreateDate { set; get; }
        int StToolChipMaker { set; get; }
        string StToolModelNo { set; get; }
        string StToolName { set; get; }
        int StCutterHeadMaker { set; get; }
        string StCutterHeadModelNo { set; get; }
        int StToolSubstrate { set; get; }
        int StCutterHeadType { set; get; }
        double PotentialAirCut { set; get; }
        double ToolCutForceWhenEnd { set; get; }
        double ToolCutForceDistWhenEnd { set; get; }
        double RealCutTime { set; get; }
        string ModalGCodeStr { set; get; }
        bool ToolIsHNo { set; get; }
        double SumCutForceDist { set; get; }
        double CutMarginEstValueAve { set; get; }
        double ChipDischargeEstValueSum { set; get; }

        /// <summary>
        /// Nothing in the interface keeps this list and ModalGCodeStr in step; filling one leaves
        /// the other as it was.
        /// </summary>
        List<string> ModalGCodeList { set; get; }

        /// <summary>
        /// Has no setter, so callers can only read it; the implementing class decides where the
        /// value comes from.
        /// </summary>
        string ProcessIdentificationName { get; }

        int MainAxisOverrideChangeCount { get; set; }
    }

    /// <summary>
    /// All members are read-write. ProcessEndType is a plain int rather than one of these enums,
    /// and the two presence flags have no unknown state.
    /// </summary>
    public interface IGeneralData
    {
        string McId { set; get; }
        string Country { set; get; }
        string Company { set; get; }
        string Factory { set; get; }
        string Building { set; get; }
        string LineName { set; get; }
        string EquipmentName { set; get; }
        string EquipmentType { set; get; }
        string MachineType { set; get; }
        string IpAddress { set; get; }
        string WirelessIpAddress { set; get; }
        string LoggerVersion { set; get; }
        string PcName { set; get; }
        bool TorquePresence { set; get; }
        bool ToolPresence { set; get; }
        int ProcessEndType { set; get; }
    }

    /// <summary>
    /// CuttingCondition to LatestCuttingCondition are 0 to 7, Unused is 8, None 9, and
    /// WeldingCondition 10 with the kinds after it 11 to 16 up to ProcessStart. ToolingList is 17
    /// and AnonymousCuttingCondition 18; NcPrgChange is 19 and the kinds after it are 20 to 26 up
    /// to ImageJudge. A member without an initializer takes the previous value plus one, so
    /// changing an explicit value shifts the implicit members after it, up to the next explicit
    /// one.
    /// </summary>
    public enum MessageType
    {
        [KeyValue("Name", 1)]
        CuttingCondition,
        [KeyValue("Name", 2)]
        Alarm,
        [KeyValue("Name", 3)]
        Aggregate,
        [KeyValue("Name", 4)]
        ProcessEnd,
        [KeyValue("Name", 5)]
        MeasStartEnd,
        [KeyValue("Name", 6)]
        ProcessPause,
        [KeyValue("Name", 7)]
        McPowerOnOff,
        [KeyValue("Name", 8)]
        LatestCuttingCondition,

        [KeyValue("Name", 9)]
        None = 9,
        /// <summary>
        /// 創成工具リスト
        /// </summary>
        [KeyValue("Name", 18)]
        ToolingList = 17,
        [KeyValue("Name", 19)]
        AnonymousCuttingCondition = 18,


        [KeyValue("Name", 10)]
        Unused = 8,


        /// <summary>
        /// The explicit 10 is needed: without it this member would follow Unused (8) and take 9,
        /// the value of None.
        /// </summary>
        [KeyValue("Name", 11)]
        WeldingCondition = 10,
        [KeyValue("Name", 12)]
        LatestWeldingCondition,

        /// <summary>
        /// 切りくず出し工程切替
        /// </summary>
        [KeyValue("Name", 13)]
        CuttingChipsChange,

        /// <summary>
        /// 生産数量
        /// </summary>
        [KeyValue("Name", 14)]
        ProductionVolume,
        /// <summary>
        /// 工程一時停止
        /// </summary>
        [KeyValue("Name", 15)]
        ProcessStop,
        /// <summary>
        /// AIアラーム
        /// </summary>
        [KeyValue("Name", 16)]
        AiAlarm,

        /// <summary>
        /// 工程開始
        /// </summary>
        [KeyValue("Name", 17)]
        ProcessStart,

        /// <summary>
        /// プログラム変更
        /// </summary>
        [KeyValue("Name", 20)]
        NcPrgChange = 19,

        /// <summary>
        /// 操業画像
        /// </summary>
        [KeyValue("Name", 21)]
        Photo,

        /// <summary>
        /// ホブ寿命カウント
        /// </summary>
        [KeyValue("Name", 22)]
        Hob,

        /// <summary>
        /// 工程実績
        /// </summary>
        [KeyValue("Name", 23)]
        ProcessRecord,

        /// <summary>
        /// 工作機械のデータ
        /// </summary>
        [KeyValue("Name", 24)]
        McIndicatorData,

        /// <summary>
        /// 消耗品取替
        /// </summary>
        [KeyValue("Name", 25)]
        ConsumableChange,
        /// <summary>
        /// クレーン点検
        /// </summary>
        [KeyValue("Name", 26)]
        CraneInspection,
        /// <summary>
        /// ImageJudge ends the primary kinds at 26. Every later member either names an earlier kind
        /// or, from XBarChart on, has its own value from 28.
        /// </summary>
        [KeyValue("Name", 27)]
        ImageJudge,
        /// <summary>
        /// From here each alias repeats the Name number of the member it equals, so both names
        /// reach the same Name entry. Since they also share a value, a stored MessageType cannot
        /// tell which name was used.
        /// </summary>
        [KeyValue("Name", 8)] CuttingConditionLatest = LatestCuttingCondition,
        [KeyValue("Name", 12)] WeldingConditionLatest = LatestWeldingCondition,

        // The names the viewer's history search files use for the kinds above
        [KeyValue("Name", 11)] Welding = WeldingCondition,
        [KeyValue("Name", 12)] LatestWelding = LatestWeldingCondition,
        [KeyValue("Name", 8)] CuttingConditionDb = LatestCuttingCondition,
        [KeyValue("Name", 12)] WeldingConditionDb = LatestWeldingCondition,
        [KeyValue("Name", 24)] MachineIndicatorData = McIndicatorData,
        [KeyValue("Name", 7)] MCPowerOnOff = McPowerOnOff,
        [KeyValue("Name", 22)] HobbingCondition = Hob,
        [KeyValue("Name", 14)] MfgInfo = ProductionVolume,
        [KeyValue("Name", 18)] ToolingCondition = ToolingList,
        [KeyValue("Name", 21)] PhotoMessage = Photo,
        [KeyValue("Name", 5)] MeasStart = MeasStartEnd,
        [KeyValue("Name", 4)] PROCESS_END = ProcessEnd,
        [KeyValue("Name", 6)] PROCESS_PAUSE = ProcessPause,
        [KeyValue("Name", 17)] PROCESS_START = ProcessStart,
        [KeyValue("Name", 5)] MEAS_START_END = MeasStartEnd,
        /// <summary>
        /// MeasEnd equals McPowerOnOff (6), not MeasStartEnd. So MeasurementEnd and LoggerComplete
        /// below are 6 as well, while MeasurementStart and LoggerStart follow MeasStart to
        /// MeasStartEnd and are 4.
        /// </summary>
        [KeyValue("Name", 7)] MeasEnd = McPowerOnOff,
        // The history export's names of the measuring start and end
        [KeyValue("Name", 5)] MeasurementStart = MeasStart,
        [KeyValue("Name", 7)] MeasurementEnd = MeasEnd,
        [KeyValue("Name", 5)] LoggerStart = MeasStart,
        [KeyValue("Name", 7)] LoggerComplete = MeasEnd,

        // The history search files' other names of the kinds above
        [KeyValue("Name", 3)] RunningTimeRate = Aggregate,
        [KeyValue("Name", 4)] CycleTime = ProcessEnd,
        [KeyValue("Name", 6)] ToolLength = ProcessPause,
        [KeyValue("Name", 15)] KmosAbnormal = ProcessStop,
        [KeyValue("Name", 14)] SentencedData = ProductionVolume,
        [KeyValue("Name", 16)] AlarmPredict = AiAlarm,
        [KeyValue("Name", 19)] SparkPlugWeldTest = AnonymousCuttingCondition,
        [KeyValue("Name", 22)] FftData = Hob,
        [KeyValue("Name", 21)] CondMonitoringData = Photo,
        [KeyValue("Name", 27)] CondMonitoringIndTransition = ImageJudge,
        [KeyValue("Name", 24)] DIOData = McIndicatorData,
        [KeyValue("Name", 1)] Instrument = CuttingCondition,
        [KeyValue("Name", 1)] CuttingConditions = CuttingCondition,
        [KeyValue("Name", 3)] WattMeter = Aggregate,
        [KeyValue("Name", 27)] TakeImageRes = ImageJudge,
        [KeyValue("Name", 21)] PhotoUploadDone = Photo,
        [KeyValue("Name", 15)] SeekSensorManualSelect = ProcessStop,
        [KeyValue("Name", 21)] TimeCheck = Photo,

        // The logger's other messages (no history search of their own)
        [KeyValue("Name", 28)] XBarChart = 28,
        /// <summary>
        /// WeldingStartEnd to BreakDown take 29 to 32, counting from XBarChart's explicit 28. That
        /// explicit value matters, because without it the count would continue from TimeCheck,
        /// which equals Photo (20), and give 21, the value of Hob.
        /// </summary>
        [KeyValue("Name", 29)] WeldingStartEnd,
        [KeyValue("Name", 30)] MeasDataOfSheetForComment,
        [KeyValue("Name", 31)] Maintenance,
        [KeyValue("Name", 32)] BreakDown,
    }

    /// <summary>
    /// The value here compares equal to every name of its kind, for example ProcessStop,
    /// KmosAbnormal and SeekSensorManualSelect.
    /// </summary>
    public interface IMessageData
    {
        MessageType MessageType { get; }
    }


    /// <summary>
    /// All members are read-only; PotentialItemType is a KaizenApps type.
    /// </summary>
    public interface IPotentialAggValue
    {
        string McId { get; }
        string PartsNum { get; }
        string PartsName { get; }
        string ProcessName { get; }
        string MainPrgName { get; }
        string ToolNo { get; }
        KaizenApps.PotentialItemType PotentialItemType { get; }
    }

    public interface IDateProductionPlanItemList
    {
        /// <summary>
        /// SortedList keeps Items ordered by ascending DateTime key. Add with a date already
        /// present throws ArgumentException, while the indexer replaces that entry. Sum is a
        /// separate property that the interface does not keep in step with Items.
        /// </summary>
        SortedList<DateTime, ProductionPlanItem> Items { get; }
        ProductionPlanItem Sum { get; }
        /// <summary>
        /// 設備ID
        /// </summary>
        string McId { get; }
    }
}
