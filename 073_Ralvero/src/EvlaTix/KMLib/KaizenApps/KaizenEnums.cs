// Declared in EvlaTix.KMLib (the assembly), in the namespace its callers import: IViewer.OpenKaizenForm's
// KaizenCondition names them, and IViewer is below EvlaTix.KMVL.
namespace EvlaTix.KMVL.KaizenApps
{
    /// <summary>Kind of data a Kaizen (improvement) analysis step graphs</summary>
    public enum GraphDataType
    {
        None = 0,
        AdvanceInformationRate,
        Alarm,
        AlarmD200,
        AllAlarm23,
        AllWorkTime,
        // (the numbers that AllWorktimeInfo, ChatterControlPotential, Graph0223, TapPotential, ToolPotential and Worker held
        // before they became the names below stay unused: a share file stores the number)
        ChatterSuppressPotential = 8,
        ChatterSuppression,
        ChatterSuppressionProg,
        ChipFragmentPotential,
        ChipFragmentationPrg,
        CountOfWeldError,
        CycleTimeRanking,
        EqualizePotential,
        Equalize,
        ImpPotential = 18,
        Job,
        LoadRate,
        Maintenance,
        MassProductionComplete,
        OperatingRate,
        PauseLossTime,
        PauseTime,
        PauseWorkTime,
        Process_Weld,
        Stop,
        StopLossTime,
        StopWorkTime,
        Stop_in_a_Program,
        TapFastRewind,
        TapFastRewindPotential,
        ToolP = 35,
        TotalProcessCycleTimeStatistics = 37,
        TypeOfWeldError,
        UnconditionalStop,
        WeldTimeRanking,
        WelderPotential,
        // other spellings of the members above
        Null = None,
        EqualPotential = EqualizePotential,
        // the Kaizen app's step sequence (GraphDatas) and step 2A's columns name the step 2A figures so
        WorkTime = Process_Weld,
        ProcessWeldTime = Process_Weld,
        OperationLoss = Stop_in_a_Program,
        StopProgram = Stop_in_a_Program,
        StopTime = Stop,
        VisualAlarm = Alarm,
        Potential = ImpPotential,
        PauseWorkerOperationLoss = PauseLossTime,
        PauseWorkerWorkingTime = PauseWorkTime,
        StopWorkerOperationLoss = StopLossTime,
        StopWorkerWorkingTime = StopWorkTime,
        WorkerWorkTime = AllWorkTime,
        // (the step sequence's routing from step 2B's workers' time: its stop row goes on to the stop work time summary)
        AllWorktimeInfo = AllWorkTime,
        // and step 3's functions (KaizenFunc) name them so
        Production = Process_Weld,
        M0 = Stop_in_a_Program,
        ActivationRate = Stop,
        // and step 2B's control (Step2BCtrl) names them so
        Process = Process_Weld,
        Pause = Stop_in_a_Program,
        Parts = Stop,
        ToleranceTime = AllWorkTime,
        LeadTime = PauseLossTime,
        LinkLeadTime = PauseWorkTime,
        LinkAlert = StopLossTime,
        LinkComment = StopWorkTime,
        // and step 2B's column headers (PipeProcessInfoKeyMixin) name them so: the kinds headed by their process, and
        // the three stop kinds headed by the part number
        Tact = Process_Weld,
        OperationName = Stop_in_a_Program,
        CountValPerProcessing = Alarm,
        EquipmentAllocationRate = ImpPotential,
        EquipmentPartsLoadRatio = PauseLossTime,
        UnadjustedProcessingTime = PauseWorkTime,
        ProcessingPartsNum = AllWorkTime,
        PartsNumber = Stop,
        EquipmentNo = StopLossTime,
        ProcessNo = StopWorkTime,
        // and step 2B's default order (ColumnSortTypeMixin) names them so: the kinds ordered by their time, and the stop and
        // worker-linked kinds ordered by their pause time
        ProcessTime = Process_Weld,
        ProcessTimeByIProcess = Alarm,
        ProcessTimeByProcessInfo = ImpPotential,
        ProcessTimeByWorker = TapFastRewindPotential,
        ProcessTimeByAssemWorker = EqualizePotential,
        ProcessTimeByAssemLineNo = ChatterSuppressPotential,
        ProcessTimeByJobLineType = ChipFragmentPotential,
        PauseTimeExceptChange = Stop_in_a_Program,
        PauseTimeChange = Stop,
        TypicalStopCode = StopLossTime,
        TypicalStopCodeRank = StopWorkTime,
        PauseTimeByStopCodeRank = PauseLossTime,
        PauseTimeByDetail = PauseWorkTime,
        PauseTimeByWorker = AllWorkTime,
        // and step 2C's data (Step2CData) and the pause sums (CalcProcessPauseSeq) name them so
        PauseCycleRate = Stop_in_a_Program,
        AlarmTypeCount = Alarm,
        WorkerLink = AllWorkTime,
        WorkerLinkWorkingTime = PauseWorkTime,
        // and step 2C's control (Step2CCtrl) names them so
        TimeAlarm = Process_Weld,
        WelderPotentialAlarm = ImpPotential,
        TimeAlarmCsv = ChatterSuppressPotential,
        CountAlarm = Alarm,
        TimePauseReasonCode = Stop_in_a_Program,
        CountPauseReasonCode = PauseLossTime,
        CountPauseReasonCodeCsv = PauseWorkTime,
        StopActivationRate = Stop,
        StopTimeRate = StopLossTime,
        StopCountRate = StopWorkTime,
        // and the step sequence's routing (KaizenStepSeq.GetNextView) and GraphDatas name them so: a welder's alarms go on to
        // the welder alarm step, a machining centre's potentials to the potential step 3
        Welder_AllArcTimeLog_InDevelopment = Alarm,
        Welder_TargetArcTimePerShot_InDevelopment = ImpPotential,
        CutTimePerDeviceOfProcessingMachines = ChatterSuppressPotential,
        ChatterPotential = ChatterSuppressPotential,
        // step 2B (potential)'s columns, step 2B's control (Step2BCtrl) and the machining improvement matrix (056) named
        // the tool, tap and chatter potentials so (their callers now name ImpPotential, TapFastRewindPotential and
        // ChatterSuppressPotential)
        ToolPotential = ImpPotential,
        TapPotential = TapFastRewindPotential,
        ChatterControlPotential = ChatterSuppressPotential,
        Worker = ImpPotential,
        Graph0223 = ChatterSuppressPotential,
    }

    /// <summary>Step of the Kaizen (improvement) analysis; StepNo is its number in the step labels, DefaultNextStep
    /// None where the step is the last (KaizenStepTypeMixIn reads both)</summary>
    [Ralvero.Common.Data.KeyValue("StepNo", 0)]
    [Ralvero.Common.Data.KeyValue("DefaultNextStep", None)]
    public enum KaizenStepType
    {
        None = 0,
        [Ralvero.Common.Data.KeyValue("StepNo", 1), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step1)]
        Step0,
        [Ralvero.Common.Data.KeyValue("StepNo", 1), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step2A)]
        Step1,
        [Ralvero.Common.Data.KeyValue("StepNo", 2), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step2B)]
        Step2A,
        [Ralvero.Common.Data.KeyValue("StepNo", 2), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step2C)]
        Step2B,
        [Ralvero.Common.Data.KeyValue("StepNo", 2), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step3)]
        Step2C,
        [Ralvero.Common.Data.KeyValue("StepNo", 2), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step3)]
        Step2_Potential,
        [Ralvero.Common.Data.KeyValue("StepNo", 2), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step2_StopWorkTimeDet)]
        Step2_StopWorkTime,
        [Ralvero.Common.Data.KeyValue("StepNo", 2)]
        Step2_StopWorkTimeDet,
        [Ralvero.Common.Data.KeyValue("StepNo", 3)]
        Step3,
        [Ralvero.Common.Data.KeyValue("StepNo", 3)]
        Step3P,
        [Ralvero.Common.Data.KeyValue("StepNo", 3)]
        Step3_WelderAlarm,
        OperationSituation,
        ProcessCapability,
        // other names of the members above (the Kaizen app's step sequence and controls name them so)
        [Ralvero.Common.Data.KeyValue("StepNo", 1), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step2A)]
        Step1ImprovementPlan = Step1,
        [Ralvero.Common.Data.KeyValue("StepNo", 2), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step3)]
        Step2B_P = Step2_Potential,
        [Ralvero.Common.Data.KeyValue("StepNo", 2), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step3)]
        Step2A_ParameterDetail = Step2_Potential,
        [Ralvero.Common.Data.KeyValue("StepNo", 3)]
        Step3WelderAlarm = Step3_WelderAlarm,
        [Ralvero.Common.Data.KeyValue("StepNo", 2), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step2_StopWorkTimeDet)]
        StopWorkTimeSummry = Step2_StopWorkTime,
        [Ralvero.Common.Data.KeyValue("StepNo", 2)]
        StopWorkTimeDetail = Step2_StopWorkTimeDet,
        IncorrectLaneSelectionMC_InDevelopment = None,
        [Ralvero.Common.Data.KeyValue("StepNo", 1), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step1)]
        LineSelectionForFirstStepOfMass = Step0,
        [Ralvero.Common.Data.KeyValue("StepNo", 1), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step2A)]
        SelectLineFor2AOf2ConditionSelectionsForMass = Step1,
        [Ralvero.Common.Data.KeyValue("StepNo", 2), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step2B)]
        LineSelectionFor2ADetail = Step2A,
        [Ralvero.Common.Data.KeyValue("StepNo", 2), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step2B)]
        画面2_動作アラームの設定 = Step2A,
        [Ralvero.Common.Data.KeyValue("StepNo", 2), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step2C)]
        GraphSelectionFor2B_LineDetail = Step2B,
        [Ralvero.Common.Data.KeyValue("StepNo", 2), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step3)]
        LineSelectionFor2B_WorkLinkDetail = Step2C,
        [Ralvero.Common.Data.KeyValue("StepNo", 3)]
        LineSelectionFor3 = Step3,
        [Ralvero.Common.Data.KeyValue("StepNo", 3)]
        LineSelectionFor3_InDevelopment = Step3P,
        [Ralvero.Common.Data.KeyValue("StepNo", 3)]
        Welder_GraphSelection_InDevelopment = Step3_WelderAlarm,
        [Ralvero.Common.Data.KeyValue("StepNo", 2), Ralvero.Common.Data.KeyValue("DefaultNextStep", Step2_StopWorkTimeDet)]
        LineSelectionForWorkerWorkDetail_InDevelopment = Step2_StopWorkTime,
        [Ralvero.Common.Data.KeyValue("StepNo", 2)]
        WorkerWorkDetail_InDevelopment = Step2_StopWorkTimeDet,
    }
}
