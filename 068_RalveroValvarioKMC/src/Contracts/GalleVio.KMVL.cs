// Members of the data contracts that EvlaTix.KMVL reads (the chip fragmentation auto-tune runs and their search, the aggregated stops search).
using System;
using GalleVio.ChipFragmentationPrgs;

namespace GalleVio
{
    public partial class ChipFragAutoTuneProgressInfo
    {
        /// <summary>The longest recording of the servo viewer the auto-tune measures with</summary>
        public const double MaxMeasTimeMs = 120000;

        /// <summary>Oscillation periods the auto-tune measures</summary>
        public const int MeasCycleCount = 10;

        public string Id { get; set; } = "";
        public DateTime StartDate { get; set; }
        public DateTime LastUpdateDate { get; set; }
        public ChipFragAutoTuneState State { get; set; }
        public DateTime ProcessBeginDate { get; set; }
        public DateTime ProcessEndDate { get; set; }
        public string MainPrgNo { get; set; } = "";
        public int BlockNo { get; set; }
        public DateTime PrgStartDate { get; set; }
        public DateTime PrgEndDate { get; set; }
        public FeedUnitType FeedUnit { get; set; }
        public RotationType RotationType { get; set; }
        public FreqRateType FreqRate { get; set; }
        public int PointsPerCycle { get; set; }
        public double StartAmpMultiplier { get; set; }
        public double CurrentAmpMultiplier { get; set; }
        public double ModalF { get; set; }
        public double ModalS { get; set; }
        public string WorkPartsNo { get; set; } = "";
        public string WorkPartsName { get; set; } = "";
        public string ProcessName { get; set; } = "";
        public int TuneMacroNo { get; set; }
        public int TuneMacroVarNo1ForEndTune { get; set; }
        public int TuneMacroVarNo2ForEndWait { get; set; }
        public double TargetAirSwingWidth { get; set; }
        public double CurrentAirSwingWidth { get; set; }
        public int MeasTriggerNNo { get; set; }
        public int ProgramNo { get; set; }
        public string SrcProgram { get; set; } = "";
        public string DstProgram { get; set; } = "";
        public TuneAxisType Axis { get; set; }
        public string ErrorContents { get; set; } = "";
        public bool IsOrderedAbort { get; set; }

        /// <summary>One spindle revolution at ModalS (rpm), in ms; no speed gives 0</summary>
        public double CalcMainAxisRotateTimeMs() => ModalS > 0 ? 60000d / ModalS : 0;

        /// <summary>MeasCycleCount oscillation periods: an oscillation period lasts 1/FreqRate revolutions</summary>
        public double GetMeasuringTimeMs() => MeasCycleCount * CalcMainAxisRotateTimeMs() / FreqRate.ToDblValue();
    }
}

namespace GalleVio.ServiceArgses
{
    public partial class SearchChipFragAutoTuneProgressInfoArgs
    {
        /// <summary>The process whose auto-tune runs are searched (default: all)</summary>
        public DateTime ProcessBeginDate { get; set; }
    }
}

namespace GalleVio.ServiceArgses
{
    public partial class SearchAggProcessStopArgs
    {
        /// <summary>The span of the aggregated stops searched</summary>
        public DateTime SearchStart { get; set; }
        public DateTime SearchEnd { get; set; }
    }
}
