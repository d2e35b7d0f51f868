using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMV.LoadEqualizeFuncs
{
    /// <summary>
    /// Rewrites one program block for load equalizing: the feed of each part is the block's feed
    /// times the target load over the part's largest load, within the feed limits of the settings.
    /// </summary>
    public abstract class GCodeSplitterBase
    {
        /// <summary>How many times the program was equalized before</summary>
        public int BefoEqualizeVersion { get; set; }

        public abstract List<string> GetSplitCode(LoadEqualizeSeq.EqualizeSpanInfo info, ICutResult result, int pathIndex, LoadEqualizeConditionsConfig config, LoadEqualizeResult eqRes);

        protected static string BlockCode(LoadEqualizeSeq.EqualizeSpanInfo info, ICutResult result, int pathIndex)
            => result.PrgCodes[pathIndex][info.Span.PrgName][info.Span.BlockNo];

        protected static List<KMLib.Mc.McPrgBlockVariableInfo> BlockVars(LoadEqualizeSeq.EqualizeSpanInfo info, ICutResult result, int pathIndex)
            => KMLib.Mc.McPrgBlockVariableInfo.Parse(BlockCode(info, result, pathIndex));

        /// <summary>The block moves to absolute positions: no G91 and no incremental address U, V, W</summary>
        protected bool IsAbsolute(LoadEqualizeSeq.EqualizeSpanInfo info, ICutResult result, int pathIndex)
        {
            var vars = BlockVars(info, result, pathIndex);
            return vars.Any(x => x.VariableChar == 'G' && x.Value == 91).Not() && vars.Any(x => x.VariableChar.EqualsAny('U', 'V', 'W')).Not();
        }

        protected static float MostDetectValue(List<float> values) => values.MostDetectValue();

        /// <summary>
        /// The block's end: its X, Y, Z (U, V, W when incremental) words, NaN for an axis it does not give
        /// </summary>
        protected Point3DF EndPoint(LoadEqualizeSeq.EqualizeSpanInfo info, ICutResult result, LoadEqualizeConditionsConfig config, int pathIndex)
        {
            var vars = BlockVars(info, result, pathIndex);
            var abs = IsAbsolute(info, result, pathIndex);
            float Axis(char absChar, char incChar)
            {
                var v = vars.LastOrDefault(x => x.VariableChar == absChar || (abs.Not() && x.VariableChar == incChar));
                return v == null ? float.NaN : v.GetValue(config.NcValueMinCoeff).ToFloat();
            }
            return new Point3DF(Axis('X', 'U'), Axis('Y', 'V'), Axis('Z', 'W'));
        }

        /// <summary>The current position on the axes the block moves (NaN on the others)</summary>
        protected static Point3DF CalcWritePoint(Point3DF end, Point3DF currentPt)
            => new Point3DF(end.X.IsNaN() ? float.NaN : currentPt.X, end.Y.IsNaN() ? float.NaN : currentPt.Y, end.Z.IsNaN() ? float.NaN : currentPt.Z);

        /// <summary>
        /// The parts end at the block's end: where the last point (the sum of the increments) falls
        /// short of it, the end (the rest) is added as one more part with the last load
        /// </summary>
        protected static void VaridateEndValues(List<Point3DF> points, List<float> maxLoads, Point3DF start, Point3DF end, bool abs, float lastLoad)
        {
            var reached = abs ? (points.Count > 0 ? points.Last() : start)
                : points.Aggregate(new Point3DF(0, 0, 0), (sum, p) => sum + p);
            var rest = end - reached;
            if (Mixin.IsNanOrZero(rest.X) && Mixin.IsNanOrZero(rest.Y) && Mixin.IsNanOrZero(rest.Z))
            {
                return;
            }
            points.Add(abs ? end : rest);
            maxLoads.Add(lastLoad);
        }

        /// <summary>
        /// The equalized feed of one part. rate is the new feed over the old (a load scales with it):
        /// the target load over the part's largest load, 1 where the load is over the target and
        /// EnabledTargetOverEqualize is off; the feed stays within MaxFeedRateValue (or the old
        /// feed times MaxFeedRateTimes) and the machine's limit. The feed written is the block's F
        /// (the programmed F with a modal feed) times rate.
        /// </summary>
        protected float CalcFeedRate(float maxLoad, float orgValue, LoadEqualizeConditionsConfig config, float srcValue, float baseF, out double rate, float maxRev)
        {
            var cap = config.MaxFeedRateIsValue ? config.MaxFeedRateValue : orgValue * config.MaxFeedRateTimes;
            rate = maxLoad > 0 ? config.TargetValue / maxLoad : double.PositiveInfinity;
            if (rate < 1 && config.EnabledTargetOverEqualize.Not())
            {
                rate = 1;
            }
            if (orgValue > 0)
            {
                var feed = config.ToLimitFeedRate(Math.Min(orgValue * rate, cap).ToFloat(), maxRev);
                rate = feed / orgValue;
            }
            else
            {
                rate = 1;
            }
            return Math.Round((config.FeedRateIsModal ? baseF : srcValue) * rate, 3).ToFloat();
        }

        /// <summary>
        /// The block's new code: unsplit, the block with its F word set to the feed (added where it has
        /// none); split, one move of the block's G code to each point with its feed
        /// </summary>
        protected List<string> CalcSplitCodes(List<float> feedRates, List<Point3DF> points, LoadEqualizeSeq.EqualizeSpanInfo info, ICutResult result, bool abs, int pathIndex)
        {
            var code = BlockCode(info, result, pathIndex);
            if (points.Count == 1 && points[0].Equals(new Point3DF(0, 0, 0)))
            {
                var f = "F" + feedRates[0].NcVarToString('F');
                var fWord = new Regex(@"F\s*[-+]?(\d+\.?\d*|\.\d+)", RegexOptions.IgnoreCase);
                if (fWord.IsMatch(KMLib.Mc.McPrgCode.RemoveComment(code)))
                {
                    return new List<string> { fWord.Replace(code, f, 1) };
                }
                var comment = code.IndexOf('(');
                return new List<string> { comment < 0 ? $"{code.TrimEnd(';').TrimEnd()} {f}" : $"{code.Substring(0, comment).TrimEnd()} {f} {code.Substring(comment)}" };
            }
            var gCode = info.GCodeType == EqualizeGCodeType.ChangeF ? "" : $"G{(int)info.GCodeType.ToDouble():00} ";
            var r = BlockVars(info, result, pathIndex).FirstOrDefault(x => x.VariableChar == 'R');
            var ret = new List<string>();
            for (var i = 0; i < points.Count; i++)
            {
                var p = abs ? RoundPoint(points[i]) : points[i];
                var words = new List<string>();
                if (p.X.IsNaN().Not()) words.Add((abs ? "X" : "U") + p.X.NcVarToString('X'));
                if (p.Y.IsNaN().Not()) words.Add((abs ? "Y" : "V") + p.Y.NcVarToString('Y'));
                if (p.Z.IsNaN().Not()) words.Add((abs ? "Z" : "W") + p.Z.NcVarToString('Z'));
                if (r != null) words.Add("R" + r.ValueStr);
                words.Add("F" + feedRates[Math.Min(i, feedRates.Count - 1)].NcVarToString('F'));
                ret.Add(gCode + words.JoinStr(" "));
            }
            return ret;
        }

        private static Point3DF RoundPoint(Point3DF p)
            => new Point3DF(Math.Round(p.X, 3).ToFloat(), Math.Round(p.Y, 3).ToFloat(), Math.Round(p.Z, 3).ToFloat());
    }

    /// <summary>Value checks of the splitter</summary>
    public static class Mixin
    {
        public static bool IsNanOrZero(float value) => float.IsNaN(value) || value == 0;
    }
}
