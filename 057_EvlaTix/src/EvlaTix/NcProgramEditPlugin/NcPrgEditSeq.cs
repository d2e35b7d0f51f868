/*
 * Records per-block feed (F) and spindle (S) edits to the NC programs of one cut result and
 * rewrites the affected program lines. EditPrg stores the target SpeedInfo in AfterEditInfo under
 * a PgKey of program name and block number. On a program's first edit it also copies that
 * program's lines, then replaces the edited line with new F and S words; GetAfterPrg returns those
 * lines, or the unedited code. SpeedInfo holds one block's F and S with their units, and converts
 * between F, S, feed per cutting edge and cutting speed using a Tool's diameter and edge count or
 * the span's X positions. The limit methods check or set these values against the machine's
 * maximum spindle speed and feed rate when those limits are enabled.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Work;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using System;
using System.Linq;
using System.Text.RegularExpressions;

namespace EvlaTix.NcProgramEditPlugin
{
    /// <summary>
    /// 各workデータに対する編集を行うプログラム
    /// </summary>
    class NcPrgEditSeq
    {
        /// <summary>
        /// Collects every edit made through EditPrg; in this class BefoEditInfo only receives
        /// TotalMinute in SetDefault.
        /// </summary>
        public PgEditInfo AfterEditInfo { get; set; } = new PgEditInfo();
        public PgEditInfo BefoEditInfo { get; set; } = new PgEditInfo();
        /// <summary>
        /// 現在選択している工具
        /// </summary>
        public Tool CurrentTool { get; set; }

        public ICutResult Result { get; }

        public NcPrgEditSeq(ICutResult res)
        {
            this.Result = res;

        }

        /// <summary>
        /// 負荷のトレンドをとる。
        /// </summary>
        public System.Collections.Generic.List<CutResultTrendInfo> TrendInfos
        {
            get
            {
                // Keeps only trends that have a type, are not flagged abnormal, and whose type
                // counts as cut load; each get builds a new list.
                return this.PathResult.TrendInfos(this.Result).Where(x =>
                {
                    if (x.IsAbnormalValue.Not() &&
                    x.TrendType.HasValue)
                        return (x.TrendType.Value.IsCutLoad());
                    else
                        return false;
                }).ToList();
            }
        }

        public PathResult PathResult
        {
            get
            {
                return Result.TargetPathResult;
            }
        }

        /// <summary>
        /// 編集を行うセクション
        /// </summary>
        /// <param name="span"></param>
        /// <param name="baseSpeed"></param>
        /// <param name="targetSpeed"></param>
        /// <returns></returns>
        public bool EditPrg(PrgSpan span, SpeedInfo baseSpeed, SpeedInfo targetSpeed)
        {
            try
            {
                // Stamps the target with the base F and S, so the stored edit keeps the values it
                // replaced.
                targetSpeed.BeforeModalF = baseSpeed.ModalF;
                targetSpeed.BeforeModalS = baseSpeed.ModalS;

                var key = new PgKey(span.PrgName, span.BlockNo);

                // PgKey is a struct, so keys with the same name and block compare equal; a second
                // edit of the same block overwrites the first.
                AfterEditInfo.ProgramEditInfo[key] = targetSpeed;

                // The program's lines are copied only once, so edits to other blocks of the same
                // program build on earlier edits instead of starting from the original code.
                if (AfterEditInfo.PgStrs.ContainsKey(span.PrgName).Not())
                {
                    AfterEditInfo.PgStrs[span.PrgName] = this.Result.PrgCodes[this.Result.TargetPathNo][span.PrgName].ToList();
                }

                // BlockNo is used directly as an index into the line list; an out-of-range block
                // throws and is handled below.
                AfterEditInfo.PgStrs[span.PrgName][span.BlockNo] = this.EditPrg(
                    AfterEditInfo.PgStrs[span.PrgName][span.BlockNo],
                    targetSpeed);
                return true;
            }
            catch (Exception e)
            {
                // Errors go to Program.SetErr and the method returns false. ProgramEditInfo may
                // already hold the new entry, since it is written before the line is edited.
                Program.SetErr(e);
                return false;
            }
        }

        /// <summary>
        /// 編集パーツのみを抽出して、修正を行う
        /// </summary>
        /// <param name="pgRow"></param>
        /// <param name="targetSpeed"></param>
        private string EditPrg(string pgRow, SpeedInfo targetSpeed)
        {
            // Parenthesized comments are taken out before the F and S regexes run and are appended
            // at the end. Without comments, "G01X10.F200S1500" with target F 250 and S 1200
            // becomes "G01X10." and then "G01X10.F250.S1200.".
            string ret = McPrgCode.RemoveCommentAll(pgRow);
            var comment = this.GetPgComment(pgRow);
            // Removes every F or S followed by digits or dots, wherever it occurs in the line; a
            // bare letter with no digits stays.
            ret = ret.ReplaceByRegex(@"F(\d|\.)+", "");
            ret = ret.ReplaceByRegex(@"S(\d|\.)+", "");

            ret += $"F{targetSpeed.ModalF.GetDotString()}S{targetSpeed.ModalS.GetDotString()}";
            ret += comment.Select(x => x ?? "").JoinStr("");
            return ret;
        }

        /// <summary>
        /// (****)の形でしか引き出せないので、正規表現で引き出す。
        /// </summary>
        /// <param name="code"></param>
        /// <returns></returns>
        private System.Collections.Generic.List<string> GetPgComment(string code)
        {
            // Null or empty code yields an empty list.
            if (code.IsNullOrEmpty())
            {
                return new System.Collections.Generic.List<string>();
            }

            //正規表現を指定
            var reg = new System.Text.RegularExpressions.Regex(@"\(.*?\)");
            // The lazy pattern finds each comment separately, so "(A)X1(B)" yields "(A)" and "(B)"
            // rather than one span; each match is passed through ReplaceNonValidStr.
            return reg.Matches(code).Cast<Match>().Select(match =>
            {
                return match.Value.ReplaceNonValidStr();

            }).ToList();
        }

        /// <summary>
        /// プログラム編集案が入っていない場合は、今のプログラムを返す。
        /// </summary>
        public System.Collections.Generic.List<string> GetAfterPrg(PrgSpan span)
        {
            // Returns the stored list itself, so callers who change it change AfterEditInfo. The
            // fallback is a fresh copy of the result's code.
            if (AfterEditInfo.PgStrs.ContainsKey(span.PrgName))
            {
                return AfterEditInfo.PgStrs[span.PrgName];
            }

            return Result.PrgCodes[Result.TargetPathNo][span.PrgName].ToList();
        }

        /// <summary>
        /// 編集後の情報とかの初期化
        /// </summary>
        public void SetDefault()
        {
            // Both infos get the result's length in minutes; for example, a result lasting 1.5
            // hours gives 90.
            this.AfterEditInfo.TotalMinute =
            this.BefoEditInfo.TotalMinute = (this.Result.EndDate - this.Result.BeginDate).TotalMinutes;
        }

        /// <summary>
        /// 主軸回転の最大値制限がかかっている場合は、そこに収まるように値を調整する。
        /// </summary>
        /// <param name="info"></param>
        public void ModalSToLimit(SpeedInfo info)
        {
            var mc = this.Result.Mc;
            
            // With the spindle limit disabled, info is left unchanged.
            if (mc.MaxMainAxisRevEnabled.Not())
            {
                return;
            }
            var limitPerm = mc.MaxMainAxisRev;
            if (info.ModalSIsRpm)
            {
                // In rpm, S is set to the limit value itself.
                info.ModalS = limitPerm.ToFloat();
            }
            else
            {
                // dmmなら、dm / minに変換する
                var limitDmm = info.GetLatchDia() * Math.PI / 1000;
                // Converts the rpm limit to surface speed at the smallest X diameter: for 3000 rpm
                // and diameter 50, 50·π/1000 = 0.1571 m per revolution; ×3000 = 471.24, floored to
                // 471 m/min.
                var limitMM = limitPerm * limitDmm;
                info.ModalS = Math.Floor(limitMM).ToFloat();
            }
        }

        /// <summary>
        /// 主軸回転の最大値制限の確認。
        /// </summary>
        /// <param name="info"></param>
        /// <returns></returns>
        public bool CheckMainAxisRevLimit(SpeedInfo info)
        {
            var mc = this.Result.Mc;
            if (mc.MaxMainAxisRevEnabled.Not())
            {
                return true;
            }
            var limitPerm = mc.MaxMainAxisRev;
            if (info.ModalSIsRpm)
            {
                return info.ModalS <= limitPerm;
            }
            else
            {
                // dmmなら、dm / minに変換する
                var limitDmm = info.GetLatchDia() * Math.PI / 1000;
                // Dividing m/min by metres per revolution gives rpm: 471 / 0.1571 ≈ 2998, which
                // passes a 3000 limit.
                return (info.ModalS / limitDmm) <= limitPerm;
            }
        }

        /// <summary>
        /// 送り速度の最大値制限の確認。
        /// </summary>
        /// <param name="info"></param>
        /// <returns></returns>
        public bool CheckFeedSpeedLimit(SpeedInfo info)
        {
            var mc = this.Result.Mc;
            // A disabled feed limit always passes.
            if (mc.MaxFeedRateEnabled.Not())
            {
                return true;
            }
            var limitPerm = mc.MaxFeedRate;
            if (info.ModalFIsMin)
            {
                return info.ModalF <= limitPerm;
            }
            else
            {
                // Per-revolution feed times rpm gives feed per minute, e.g. 0.2 × 1500 = 300,
                // which is compared with the limit. When S is in m/min on a non-lathe machine, the
                // rpm comes from CurrentTool's diameter.
                var modalS = info.ModalSRpm(CurrentTool);
                return ((info.ModalF * modalS) <= limitPerm);
            }
        }

        /// <summary>
        /// 送り量の最大値制限を反映する。
        /// </summary>
        /// <param name="info"></param>
        public void ModalFToLimit(SpeedInfo info)
        {
            var mc = this.Result.Mc;

            if (mc.MaxFeedRateEnabled.Not())
            {
                return;
            }
            var limitPerm = mc.MaxFeedRate;
            if (info.ModalFIsMin)
            {
                // Per-minute feed is set straight to the limit value.
                info.ModalF = limitPerm.ToFloat();
            }
            else
            {
                var modalS = info.ModalSRpm(CurrentTool);
                // Per-revolution limit = feed limit / rpm, floored to the three decimals the
                // program is written with; for example 1000 / 1500 = 0.6667 gives 0.666.
                var value = limitPerm / modalS;
                info.ModalF = (Math.Floor(value * 1000) / 1000).ToFloat();
            }
        }
    }

    internal static class NcFloatMixin
    {
        public static string GetDotString(this float value)
        {
            // Up to three decimals, rounded, with trailing zeros dropped, e.g. 0.1234 gives
            // "0.123". A value with no fraction gets a trailing dot, so 250 gives "250.".
            string ret = value.ToString("######0.###");
            return (ret.Contains(".")) ? ret : "{0}.".FormatStr(ret);
        }
    }

    /// <summary>
    /// Holds one edit state: edited SpeedInfo per block, edited line lists per program name, graph
    /// values, and the total minutes.
    /// </summary>
    class PgEditInfo
    {
        /// <summary>
        /// プログラムごとに異なる編集した値
        /// </summary>
        public System.Collections.Generic.Dictionary<PgKey, SpeedInfo> ProgramEditInfo { get; set; } = new System.Collections.Generic.Dictionary<PgKey, SpeedInfo>();

        /// <summary>
        /// プログラムをDictionaryに入れて管理する
        /// </summary>
        public System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<string>> PgStrs { get; set; } = new System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<string>>();

        public System.Collections.Generic.List<float> GraphValue { get; set; } = new System.Collections.Generic.List<float>();

        public double TotalMinute { get; set; }

        /// <summary>
        /// Programごとに記録した速度値を返す。
        /// ないときはnull
        /// </summary>
        /// <param name="pgName"></param>
        /// <param name="rowNo"></param>
        /// <returns></returns>
        public SpeedInfo GetEditedSpeedInfo(string pgName, int rowNo)
        {
            var key = new PgKey(pgName, rowNo);
            // Returns null rather than throwing when the block has no recorded edit.
            if (ProgramEditInfo.ContainsKey(key) == false)
            {
                return null;
            }
            return ProgramEditInfo[key];
        }

        /// <summary>
        /// コピーコンストラクタ。
        /// </summary>
        /// <param name="info"></param>
        public void CopyFrom(PgEditInfo info)
        {
            this.TotalMinute = info.TotalMinute;
            this.GraphValue = new System.Collections.Generic.List<float>(info.GraphValue);
            this.PgStrs = new System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<string>>();
            // Each program's lines are copied into a new list, so edits to the copy don't reach
            // the source.
            this.PgStrs.Initialize(
                info.PgStrs.Keys.ToList(),
                x => new System.Collections.Generic.List<string>(info.PgStrs[x]));
            // ProgramEditInfo starts empty, so the per-block SpeedInfo records of info are not
            // carried over.
            this.ProgramEditInfo = new System.Collections.Generic.Dictionary<PgKey, SpeedInfo>();
        }
    }

    /// <summary>
    /// プログラム名と行番号から構成されるキー
    /// </summary>
    struct PgKey
    {
        /// <summary>
        /// Value type with default field-by-field equality, so it can key a Dictionary by program
        /// name and row together.
        /// </summary>
        public PgKey(string pgName, int rowNo)
        {
            this.PgName = pgName;
            this.RowNo = rowNo;
        }
        public string PgName { get; private set; }
        public int RowNo { get; private set; }
    }

    /// <summary>
    /// Fコード・Sコードをまとめる。
    /// </summary>
    public class SpeedInfo
    {
        /// <summary>
        /// NCの送り情報。下限値を下回った時は変更しない
        /// </summary>
        public float ModalF
        {
            get; set;
        }

        public bool ModalFIsMin
        {
            get; set;
        }

        /// <summary>
        /// S指令値
        /// </summary>
        public float ModalS
        {
            get; set;
        }

        public bool ModalSIsRpm
        {
            get; set;
        }

        public float BeforeModalF { get; set; }
        public float BeforeModalS { get; set; }

        /// <summary>
        /// 下限値・上限値
        /// </summary>
        public static Range<float> Range { get { return new Range<float>(0, 1000000, 0.001f); } }

        /// <summary>
        /// S指令単位
        /// </summary>
        public string ModalSUnit
        {
            get
            {
                // Unit label for S: "rpm" when ModalSIsRpm, otherwise "m/min".
                return (ModalSIsRpm) ? "rpm" : "m/min";
            }
        }

        /// <summary>
        /// F指令単位
        /// </summary>
        public string ModalFUnit
        {
            get
            {
                // For example inch with per-minute feed gives "inch/min", and mm with
                // per-revolution feed gives "mm/rev".
                return this.MmStr + "/" + ((ModalFIsMin) ? "min" : "rev");
            }
        }
        private string MmStr
        {
            get
            {
                return this.IsInch ? "inch" : "mm";
            }
        }
        public bool IsInch { get; set; }

        public bool MachineIsT { get; set; }

        public bool XptIsRadius { get; set; }

        /// <summary>
        /// S指令、F指令、工具の刃数、切削速度などを入力し、適切な値に変えて、値を変化させる。
        /// </summary>
        /// <param name="modalF"></param>
        /// <param name="modalS"></param>
        /// <param name="edge"></param>
        /// <param name="cutSpeed"></param>
        /// <param name="tool"></param>
        public void ChangeValue(float modalF, float modalS, float edge, float cutSpeed, Tool tool)
        {
            // A null tool is replaced by a default Tool, so the calculations below always have
            // one.
            if (tool == null)
            {
                tool = new Tool();
            }

            // 送り速度が変更された時は、送り速度に基づいて計算を行う
            if (Math.Abs(this.ModalF - modalF) > Range.Step)
            {
                // Only the first input that differs from the current state by more than the step
                // is applied, in the order F, S, feed per edge, cutting speed. If F moves from 0.2
                // to 0.25, S, edge and cutting-speed inputs are ignored in that call.
                this.ModalF = modalF;
            }
            else if (Math.Abs(this.ModalS - modalS) > Range.Step)
            {
                this.ModalS = modalS;
            }
            else if (this.GetFPerCutter(tool).NearlyEquals(edge, Range.Step ?? 0.001f).Not())
            {
                // The feed-per-edge input is converted back into F.
                this.ModalF = this.FPerCutterToModalF(edge, tool);
            }
            else if (this.GetCutRate(tool).NearlyEquals(cutSpeed, Range.Step ?? 0.001f).Not())
            {
                this.ModalS = this.CutRateToModalS(cutSpeed, tool);
            }

            // Runs after every branch, including when no input changed.
            this.ValueValidate();
        }

        /// <summary>
        /// 値の確認
        /// </summary>
        public void ValueValidate()
        {
            // Both values go through Range.ValidateValue with bounds 0 to 1000000 and step 0.001.
            this.ModalF = Range.ValidateValue(this.ModalF);
            this.ModalS = Range.ValidateValue(this.ModalS);
        }

        /// <summary>
        /// コピーコンストラクタ。
        /// </summary>
        /// <param name="src"></param>
        public void CopyFrom(SpeedInfo src)
        {
            this.ModalFIsMin = src.ModalFIsMin;
            this.ModalSIsRpm = src.ModalSIsRpm;
            this.ModalS = src.ModalS;
            this.ModalF = src.ModalF;
            // Xs goes into a new list so the two infos do not share X positions.
            this.Xs = new System.Collections.Generic.List<float>(src.Xs);
            this.BeforeModalF = src.BeforeModalF;
            this.BeforeModalS = src.BeforeModalS;
            this.IsInch = src.IsInch;
            this.MachineIsT = src.MachineIsT;
            this.XptIsRadius = src.XptIsRadius;
        }

        #region Calculation関数

        private float CutRateToModalS(float cutSpeed, Tool tool)
        {
            // A non-positive speed gives 0. In m/min, S is the cutting speed itself. In rpm, S =
            // v·1000/(π·D), e.g. 150 m/min with D 10 gives 4774.6.
            if (cutSpeed <= 0)
            {
                return 0;
            }
            if (this.ModalSIsRpm.Not())
            {
                return cutSpeed;
            }
            return (cutSpeed * 1000 / tool.Dia / Math.PI).ToFloat();
        }

        /// <summary>
        /// 工具1刃の送り量からF指令値を求める
        /// </summary>
        private float FPerCutterToModalF(float fCutter, Tool tool)
        {
            if (fCutter <= 0)
            {
                return 0f;
            }
            // Per-revolution feed is per-edge feed × edge count, e.g. 0.05 × 4 = 0.2. In
            // per-minute mode it is also multiplied by rpm, e.g. 0.2 × 1500 = 300.
            var feedPerCutter = fCutter * tool.CutterCount;
            if (this.ModalFIsMin.Not())
            {
                return Range.ValidateValue(feedPerCutter);
            }
            return feedPerCutter * this.ModalSRpm(tool);
        }

        public float GetCutRate(Tool tool)
        {
            if (tool == null)
            {
                tool = new Tool();
            }
            // タップの場合は「Dia」が「0」になるのでDiaが０になると常に0になる
            var tc = Program.Viewer.DbManager.ToolInfos.FindCategory(tool.ToolCategory);
            bool isLatch = (tc != null) && tc.IsLatch;

            if (this.ModalF <= 0 || this.ModalS <= 0)
            {
                return 0;
            }
            else if (this.ModalSIsRpm.Not())
            {
                // m/minで送りが指定されている場合は、切削速度は無視できる
                return this.ModalS;
            }
            double dia = tool.Dia;
            // For a lathe tool with X positions, the diameter is the mean of the absolute X
            // values, doubled when X is a radius. Xs 20 and -30 give 25, then 50, so at 1000 rpm
            // the rate is 50·π·1000/1000 = 157.08.
            if (isLatch && this.Xs.Count > 0)
            {
                dia = this.Xs.Select(Math.Abs).Average();
                if (this.XptIsRadius)
                {
                    dia *= 2;
                }
            }

            return Range.ValidateValue((dia * Math.PI * this.ModalSRpm(tool) / 1000).ToFloat());
        }

        /// <summary>
        /// 1刃の送り量
        /// </summary>
        /// <param name="tool"></param>
        /// <returns></returns>
        public float GetFPerCutter(Tool tool)
        {
            if (tool == null)
            {
                tool = new Tool();
            }
            if (this.ModalF <= 0 || this.ModalS <= 0)
            {
                return 0;
            }
            // Per-revolution feed divided by edge count, e.g. 300 mm/min at 1500 rpm gives 0.2 per
            // revolution, and 4 edges give 0.05.
            return Range.ValidateValue(this.ModalFPerRev(tool) / tool.CutterCount);
        }

        private float ModalFPerRev(Tool tool)
        {
            // A per-revolution F is returned as is; a per-minute F is divided by rpm.
            if (this.ModalFIsMin.Not())
            {
                return this.ModalF;
            }
            return this.ModalF / this.ModalSRpm(tool);
        }

        /// <summary>
        /// ミリ単位の最小値
        /// </summary>
        /// <returns></returns>
        public double GetLatchDia()
        {
            // With no X positions, ToolBase.DiaDefault is used.
            if (this.Xs.Count <= 0)
            {
                return EvlaTix.KMLib.ToolRelated.ToolBase.DiaDefault;
            }
            // Otherwise the smallest signed X, doubled when X is a radius, e.g. 12.5 becomes 25.
            return this.Xs.Min() * (this.XptIsRadius ? 2d : 1d);
        }

        public float ModalSRpm(Tool tool)
        {
            // An rpm S is returned as is. Otherwise rpm = S·1000/(π·D), with D from X positions on
            // a lathe and from the tool otherwise, e.g. 157 m/min at D 50 gives about 999.5.
            if (ModalSIsRpm)
            {
                return ModalS;
            }
            double dia;
            if (this.MachineIsT)
            {
                dia = this.GetLatchDia();
            }
            else
            {
                dia = tool.Dia;
            }

            return (ModalS * 1000d / (Math.PI * dia)).ToFloat();
        }
        #endregion Calculation関数

        #region Property
        /// <summary>
        /// X positions of the span; GetSpeedInfo fills them from the X trend.
        /// </summary>
        public System.Collections.Generic.List<float> Xs { get; set; } = new System.Collections.Generic.List<float>();
        #endregion Property
    }
}
