using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.LoadEqualizeFuncs;

namespace EvlaTix.KMV
{
    public enum EqualizeGCodeType
    {
        G01,
        G02,
        G03,
        None,

        /// <summary>
        ///     送り速度変更
        /// </summary>
        ChangeF
    }

    public static class EqualizeGCodeMixin
    {
        /// <summary>
        /// Removal is by value, so each flag drops at most that one member from the list EnumMixIn
        /// returns.
        /// </summary>
        public static List<EqualizeGCodeType> GetAll(bool removeNone = false, bool removeChangeF = false)
        {
            var list = EnumMixIn.GetAll<EqualizeGCodeType>();
            if (removeNone) list.Remove(EqualizeGCodeType.None);
            if (removeChangeF) list.Remove(EqualizeGCodeType.ChangeF);
            return list;
        }

        /// <summary>
        /// The default branch throws, so a value outside the declared members fails here rather
        /// than being mapped.
        /// </summary>
        public static double ToDouble(this EqualizeGCodeType item)
        {
            switch (item)
            {
                case EqualizeGCodeType.G01:
                    return 1d;
                case EqualizeGCodeType.G02:
                    return 2d;
                case EqualizeGCodeType.G03:
                    return 3d;
                case EqualizeGCodeType.None:
                    return double.NaN;
                case EqualizeGCodeType.ChangeF:
                    return -1d;
                default:
                    throw new ArgumentOutOfRangeException("type");
            }
        }

        /// <summary>
        /// Only G01 to G03 are candidates, so NaN or -1 in the list never selects None or ChangeF;
        /// for example {3} gives G03, and {} or {7} gives None.
        /// </summary>
        public static EqualizeGCodeType DoubleToGCodeType(this List<double> values)
        {
            var gCodeType = GetAll(true, true)
                .Where(type => values.Contains(type.ToDouble())).DefaultIfEmpty(EqualizeGCodeType.None).First();
            return gCodeType;
        }

        public static EqualizeGCodeType DoubleToGCodeTypeWithFOnly(this List<double> values, PrgSpan span, EqualizeInfos infos,
            Operations operations)
        {
            var gCodeType = DoubleToGCodeType(values);
            return gCodeType;
        }

        /// <summary>The block gives an axis by a macro variable</summary>
        public static bool IsPointMacro(this string code) => ConditionFuncs.IsPointMacro(code);

        /// <summary>
        /// The window is widened by one TrendInterval on each side. It is sampled at that interval
        /// for the target path.
        /// </summary>
        public static bool SpanContainsCut(Operations operations, PrgSpan span, ICutResult cutResult)
        {
            var begin = span.BeginDate.AddMilliseconds(-cutResult.TrendInterval);
            var end = span.EndDate.AddMilliseconds(cutResult.TrendInterval);
            var dates = new DateTimeRange(begin, end).GetDates(cutResult.TrendInterval);
            var opTypes = operations.GetOperationTypes(dates, cutResult.TargetPathNo);
            var opTypeChanges = new List<OperationType>();
            var prevType = OperationType.Stopped;
            // A type is kept only when it equals the previous sample, starting from Stopped. The
            // result is therefore true only when two consecutive samples are both Cut: Cut, Cut
            // gives true, while Stopped, Cut, Stopped gives false.
            foreach (var opType in opTypes)
            {
                if (opType == prevType) opTypeChanges.Add(opType);
                prevType = opType;
            }

            return opTypeChanges.Any(x => x.Equals(OperationType.Cut));
        }

        /// <summary>
        /// G01 lists C and R, while G02 and G03 list I, J and K. None and ChangeF fall to the
        /// default and throw.
        /// </summary>
        public static List<char> GetCantEqualizeChars(this EqualizeGCodeType type)
        {
            switch (type)
            {
                case EqualizeGCodeType.G01:
                    return new List<char> { 'C', 'R' };
                case EqualizeGCodeType.G02:
                    return new List<char> { 'I', 'J', 'K' };
                case EqualizeGCodeType.G03:
                    return new List<char> { 'I', 'J', 'K' };
                default:
                    throw new ArgumentOutOfRangeException("type");
            }
        }

        /// <summary>
        /// Every valid kind, ChangeF included, gets a new GCodeSplitter. None throws.
        /// </summary>
        public static GCodeSplitterBase CreateSplitter(this EqualizeGCodeType type)
        {
            switch (type)
            {
                case EqualizeGCodeType.G01:
                case EqualizeGCodeType.G02:
                case EqualizeGCodeType.G03:
                case EqualizeGCodeType.ChangeF:
                    return new GCodeSplitter();
                case EqualizeGCodeType.None:
                default:
                    throw new ArgumentOutOfRangeException("type");
            }
        }
    }
}
