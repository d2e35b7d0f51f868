using System;
using System.Drawing;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using GalleVio;
using GalleVio.ChipFragmentationPrgs;

namespace EvlaTix.ChipFragParamAutoTunePlugin
{
    /// <summary>The tune's states, its progress and the values it is built from, as the wizard reads them</summary>
    internal static class AutoTuneMixIns
    {
        /// <summary>While the server runs the tune: from waiting for the machine to measuring</summary>
        public static bool IsExecuting(this ChipFragAutoTuneState state) =>
            state >= ChipFragAutoTuneState.StartWaiting && state <= ChipFragAutoTuneState.Measuring;

        /// <summary>A prepared tune, or a finished one, may be started</summary>
        public static bool CanStart(this ChipFragAutoTuneState state) =>
            state == ChipFragAutoTuneState.Ready || state == ChipFragAutoTuneState.CancelDone;

        public static string GetStatusMsg(this ChipFragAutoTuneState state) =>
            ViewerPlugin.ResStr.Get(nameof(ChipFragAutoTuneState), (int)state + 1);

        /// <summary>Finished green, aborted or failed red, else yellow</summary>
        public static Color GetStatusColor(this ChipFragAutoTuneState state) =>
            state == ChipFragAutoTuneState.TuneEnd ? Color.LightGreen
            : state == ChipFragAutoTuneState.Abort || state == ChipFragAutoTuneState.Error ? Color.LightPink
            : Color.LightYellow;

        /// <summary>The measured values are coloured while they change and once the tune ends</summary>
        public static Color GetProgressColor(this ChipFragAutoTuneState state) =>
            state == ChipFragAutoTuneState.Measuring ? Color.LightYellow
            : state == ChipFragAutoTuneState.TuneEnd ? Color.LightGreen
            : Color.Empty;

        /// <summary>The amplitude multiplier a tune starts from (the conditions' default)</summary>
        public static string GetInitialAmpMultiplierStr(this FreqRateType freqRate) => PrgCondition.AmpMultiplierDefault.ToString("0.00");

        public static int PrgNameToNo(this string prgName) => McPrgFuncs.PrgNameToNo(prgName);

        public static TuneAxisType ToTuneAxis(this McAxisType axis) => axis switch
        {
            McAxisType.X => TuneAxisType.X,
            McAxisType.Y => TuneAxisType.Y,
            McAxisType.Z => TuneAxisType.Z,
            _ => throw new ArgumentOutOfRangeException(nameof(axis)),
        };

        public static ChipFragAutoTuneProgressInfo Clone(this ChipFragAutoTuneProgressInfo info)
        {
            var copy = new ChipFragAutoTuneProgressInfo();
            foreach (var p in typeof(ChipFragAutoTuneProgressInfo).GetProperties())
                if (p.CanWrite) p.SetValue(copy, p.GetValue(info));
            return copy;
        }

        /// <summary>The progress back at the tune's start: initial amplitude, nothing measured, no error; Ready when initState</summary>
        public static void InitProgress(this ChipFragAutoTuneProgressInfo info, bool initState)
        {
            info.StartAmpMultiplier = double.Parse(info.FreqRate.GetInitialAmpMultiplierStr());
            info.CurrentAmpMultiplier = info.StartAmpMultiplier;
            info.CurrentAirSwingWidth = 0;
            info.ErrorContents = "";
            if (initState) info.State = ChipFragAutoTuneState.Ready;
        }
    }
}
