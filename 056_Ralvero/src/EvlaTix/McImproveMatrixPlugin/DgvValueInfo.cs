/*
 * Maps each matrix column kind to a figure from a cycle-time history record in two forms: a number
 * for graphs and a display value for the grid. The display form replaces suppressed or disabled
 * figures with resource text, a cross mark, or a circle/cross. A small holder carries the bar
 * maximum and a fixed bar color.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Drawing;

namespace EvlaTix.McImproveMatrixPlugin
{
    /// <summary>
    /// グラフ
    /// </summary>
    class DgvValueInfo
    {
        public double GraphMaxValue { get; set; }

        public Color GraphColor => Color.DodgerBlue;
    }

    /// <summary>
    /// DataGridViewに表示するデータの項目
    /// </summary>
    static class DgvValueTypeMixin
    {
        /// <summary>
        /// Returns the members in the order EnumMixIn.GetAll gives them, minus None.
        /// </summary>
        public static List<DgvValueType> GetAllWithoutNone()
        {
            var ret = EnumMixIn.GetAll<DgvValueType>();
            ret.Remove(DgvValueType.None);
            return ret;
        }

        /// <summary>
        /// Numeric form: every case that the display form shows as text yields 0 here instead, so
        /// the result is always a number.
        /// </summary>
        public static double GetValueFromData(this DgvValueType type, GalleVio.AzureDb.CycleTimeAnalysisHistoryData data)
        {
            switch (type)
            {
                case DgvValueType.Volume: return data.VolumeCountSum;
                case DgvValueType.CycleTimeMed: return data.CycleTimeMedian;
                case DgvValueType.ProductionLoad: return data.ProductionLoad;
                case DgvValueType.ToolPotentialSum: return data.ToolPotentialSum;
                // Load-equalize figures count only when LoadEqualizeCount is zero or less; a count
                // of 3, for example, gives 0.
                case DgvValueType.LoadEqSum: return data.LoadEqualizeCount <= 0 ? data.LoadEqualizePotentialSum : 0;
                case DgvValueType.TapFastRewindSum:
                    // With tap fast extraction enabled the figure is 0; otherwise a stored value
                    // nearly equal to -99999 is also treated as 0.
                    return (!data.TapFastExtractionEnabled) ?
                        (data.TapFastExtractionValueSum.NearlyEquals(-99999) ? 0 : data.TapFastExtractionValueSum) :
                        0;
                case DgvValueType.AirCutSum: return data.AirCutPotentialSum;
                case DgvValueType.PauseTimeSum: return data.PauseTimeSum;
                case DgvValueType.ChipRemovePauseSum: return data.ChipRemovePauseTimeSum;
                case DgvValueType.ToolPotentialMed: return data.ToolPotentialMedian;
                case DgvValueType.LoadEqMed: return data.LoadEqualizeCount <= 0 ? data.LoadEqualizePotentialMedian : 0;
                case DgvValueType.TapFastRewindMed:
                    return (!data.TapFastExtractionEnabled) ?
                        (data.TapFastExtractionValueMedian.NearlyEquals(-99999) ? 0 : data.TapFastExtractionValueMedian) :
                        0;
                case DgvValueType.AirCutMed: return data.AirCutPotentialMedian;
                case DgvValueType.PauseTimeMed: return data.PauseTimeMedian;
                case DgvValueType.ChipRemovePauseMed: return data.ChipRemovePauseTimeMedian;
                case DgvValueType.ToolPotentialResultSum: return data.ToolPotentialResultSum;
                case DgvValueType.LoadEqResultSum: return data.EqPotentialResultSum;
                case DgvValueType.TapFastRewindResultSum: return data.TapPotentialResultSum;
                // Always 0 numerically; this is the only kind NonGraphType flags, and its real
                // value appears only in the display form.
                case DgvValueType.ChipFragPrgCount: return 0;
                // Negative chatter and chip-fragment figures are clamped to 0, so -1.5 becomes 0
                // while 2.0 passes through.
                case DgvValueType.ChatterPotentialSum: return data.ChatterVibrationPotentialSum >= 0 ? data.ChatterVibrationPotentialSum : 0;
                case DgvValueType.ChatterPotentialMed: return data.ChatterVibrationPotentialMid >= 0 ? data.ChatterVibrationPotentialMid : 0;
                case DgvValueType.ChipFragmentPotentialSum: return data.ChipFragmentPotentialSum >= 0 ? data.ChipFragmentPotentialSum : 0;
                case DgvValueType.ChipFragmentPotentialMed: return data.ChipFragmentPotentialMid >= 0 ? data.ChipFragmentPotentialMid : 0;
            }

            // Reached only by an enum value that has no case above.
            throw new ArgumentOutOfRangeException(nameof(type), type, null);
        }

        /// <summary>
        /// Display form for grid cells: only the suppressed or flagged kinds differ from
        /// GetValueFromData, and all other kinds fall through to it.
        /// </summary>
        public static object GetDisplayValueFromData(this DgvValueType type, GalleVio.AzureDb.CycleTimeAnalysisHistoryData data)
        {
            switch (type)
            {
                // Where the numeric form gives 0 for a positive count, a resource string is shown
                // instead, so a blanked figure is told apart from a real zero.
                case DgvValueType.LoadEqSum: return data.LoadEqualizeCount <= 0 ? data.LoadEqualizePotentialSum : ResStr(1);
                case DgvValueType.TapFastRewindSum:
                    return (!data.TapFastExtractionEnabled) ?
                        (data.TapFastExtractionValueSum.NearlyEquals(-99999) ? "☓" : data.TapFastExtractionValueSum) :
                        ResStr(2);
                case DgvValueType.LoadEqMed: return data.LoadEqualizeCount <= 0 ? data.LoadEqualizePotentialMedian : ResStr(3);
                case DgvValueType.TapFastRewindMed:
                    return (!data.TapFastExtractionEnabled) ?
                        (data.TapFastExtractionValueMedian.NearlyEquals(-99999) ? "☓" : data.TapFastExtractionValueMedian) :
                        ResStr(4);
                case DgvValueType.ChipFragPrgCount:
                    // A negative count shows empty text, while zero and positive counts map to
                    // false and true of ToCircleOrCross.
                    return (data.ChipFragPrgCount < 0) ? "" : (data.ChipFragPrgCount > 0).ToCircleOrCross();
                default:
                    return type.GetValueFromData(data);
            }
        }

        public static bool NonGraphType(this DgvValueType type) => type == DgvValueType.ChipFragPrgCount;

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(DgvValueType), no);
    }
}
