/*
 * Defines the Y-axis variables a trend graph can plot, and maps each one to a display name, a
 * default and a set of options. For a CutResultTrendType, GetDefaultType picks the starting
 * variable and GetValueList lists the variables that can be selected; the first entry in that list
 * is the default. Name turns a variable into a label from the plugin string table through ResStr.
 * AbnormalAreaEnabled says whether the abnormal range is shown for a variable. No state is shared,
 * and every method is a switch that throws ArgumentOutOfRangeException for unhandled values.
 */
using System;
using System.Collections.Generic;
using EvlaTix.KMLib.Enums;

namespace EvlaTix.WelderAbnormalAndonPlugin.Enums
{
    /// <summary>
    /// グラフのY軸変数
    /// </summary>
    public enum GraphVariableValueType
    {
        /// <summary>
        /// センサ付加設定電流
        /// </summary>
        SensAddSetCurrent,

        /// <summary>
        /// 設定電圧
        /// </summary>
        SetVolt,

        /// <summary>
        /// 日付
        /// </summary>
        Date,

        /// <summary>
        /// 負荷電流(差分値)
        /// </summary>
        LoadCurrentDiff,

        /// <summary>
        /// 負荷電流(平均値)
        /// </summary>
        LoadCurrentAve,
    }

    /// <summary>
    /// <see cref="GraphVariableValueType"/>の拡張メソッドクラス。
    /// </summary>
    internal static class GraphVariableValueTypeMixin
    {
        /// <summary>
        /// <see cref="GraphVariableValueType"/>の表示名を取得します。
        /// </summary>
        /// <param name="type"><see cref="GraphVariableValueType"/>。
        /// </param>
        /// <returns>表示名。</returns>
        public static string Name(this GraphVariableValueType type)
        {
            // Each member maps to string number 1 to 5 in declaration order, so a new member needs
            // its own case and number here. An undefined cast value such as
            // (GraphVariableValueType)99 falls to default and throws.
            switch (type)
            {
                case GraphVariableValueType.SensAddSetCurrent:
                    return ResStr(1);
                case GraphVariableValueType.SetVolt:
                    return ResStr(2);
                case GraphVariableValueType.Date:
                    return ResStr(3);
                case GraphVariableValueType.LoadCurrentDiff:
                    return ResStr(4);
                case GraphVariableValueType.LoadCurrentAve:
                    return ResStr(5);
                default:
                    throw new ArgumentOutOfRangeException("type", type, null);
            }
        }

        /// <summary>
        /// トレンド種別に対応する既定のY軸変数を取得します。
        /// </summary>
        /// <param name="trendType">トレンド種別</param>
        /// <returns>既定のY軸変数</returns>
        public static GraphVariableValueType GetDefaultType(this CutResultTrendType trendType)
        {
            // Only three trend types are handled, and each maps to the member of the same name.
            // That member is also the first entry GetValueList returns for the trend type, so the
            // default can always be selected.
            switch (trendType)
            {
                case CutResultTrendType.SensAddSetCurrent:
                    return GraphVariableValueType.SensAddSetCurrent;
                case CutResultTrendType.SetVolt:
                    return GraphVariableValueType.SetVolt;
                case CutResultTrendType.LoadCurrentDiff:
                    return GraphVariableValueType.LoadCurrentDiff;
                default:
                    throw new ArgumentOutOfRangeException("trendType", trendType, null);
            }
        }

        /// <summary>
        /// トレンド種別で選択可能なY軸変数の一覧を取得します。
        /// </summary>
        /// <param name="trendType">トレンド種別</param>
        /// <returns>Y軸変数の一覧</returns>
        public static List<GraphVariableValueType> GetValueList(CutResultTrendType trendType)
        {
            // This method is declared without this, so it is called as
            // GraphVariableValueTypeMixin.GetValueList(trendType). A new list is built on each
            // call, so a caller can change it freely. Each list pairs the default with one
            // alternative; for example, SetVolt gives [SetVolt, Date].
            switch (trendType)
            {
                case CutResultTrendType.SensAddSetCurrent:
                    return new List<GraphVariableValueType> { GraphVariableValueType.SensAddSetCurrent, GraphVariableValueType.Date };
                case CutResultTrendType.SetVolt:
                    return new List<GraphVariableValueType> { GraphVariableValueType.SetVolt, GraphVariableValueType.Date };
                case CutResultTrendType.LoadCurrentDiff:
                    return new List<GraphVariableValueType> { GraphVariableValueType.LoadCurrentDiff, GraphVariableValueType.LoadCurrentAve };
                default:
                    throw new ArgumentOutOfRangeException("trendType", trendType, null);
            }
        }

        /// <summary>
        /// 異常範囲の表示が有効かどうかを取得します。
        /// </summary>
        /// <param name="type"><see cref="GraphVariableValueType"/>。</param>
        /// <returns>有効ならtrue</returns>
        public static bool AbnormalAreaEnabled(this GraphVariableValueType type)
        {
            // Returns true for exactly the three values GetDefaultType can return, and false for
            // the alternatives Date and LoadCurrentAve. Every declared member has a case, so
            // default only catches undefined values.
            switch (type)
            {
                case GraphVariableValueType.SensAddSetCurrent:
                case GraphVariableValueType.SetVolt:
                case GraphVariableValueType.LoadCurrentDiff:
                    return true;
                case GraphVariableValueType.Date:
                case GraphVariableValueType.LoadCurrentAve:
                    return false;
                default:
                    throw new ArgumentOutOfRangeException("type", type, null);
            }
        }

        /// <summary>
        /// プラグイン文字列にアクセス
        /// </summary>
        /// <param name="no">文字列No</param>
        /// <returns>指定したNoの文字列</returns>
        private static string ResStr(int no)
        {
            // The section name is fixed to "GraphVariableValueType", and no selects the entry
            // within that section.
            return ViewerPlugin.ResStr.Get("GraphVariableValueType", no);
        }
    }
}
