/*
 * Builds the display data for the hob cutting-condition result screen from one sequence, one input
 * configuration and one hob specification. The static Calc creates a new instance, and its three
 * properties are shared by every step that follows. CalcResult first fills the rough and finishing
 * "before" children from the row condition of the target span, and falls back to trend data when a
 * measured value is missing. SetAfterResult then derives the "after" children from those before
 * values and the configured targets. CalcGraphValue runs last because it reads temperatures and
 * depths from all four children.
 */
using System;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.HobExpressions;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using GalleVio.SqlServerModel;

namespace EvlaTix.CalcCutConditionOnHob {
    /// <summary> 計算結果を求めるクラス。 </summary>
    class CalcResultFunc {
        /// <summary>
        /// Only stores the three inputs; all of the work happens in CalcResult, reached through the
        /// static Calc.
        /// </summary>
        public CalcResultFunc(CalcHobConditionSeq seq, CalcHobConditionConfig cond, HobExpressionInfo hobInfo) {
            Seq = seq;
            CalcCond = cond;
            HobExpInfo = hobInfo;
        }
        /// <summary> HOBの仕様取得クラス。 </summary>
        HobExpressionInfo HobExpInfo { get; set; }

        /// <summary> 入力された条件。 </summary>
        CalcHobConditionConfig CalcCond { get; set; }
        /// <summary> シーケンス。 </summary>
        CalcHobConditionSeq Seq { get; set; }

        /// <summary> 結果を表示する画面で使う表示用データ作成。 </summary>
        public static Result Calc(CalcHobConditionSeq seq, CalcHobConditionConfig cond, HobExpressionInfo hobInfo) {
            var obj = new CalcResultFunc(seq, cond, hobInfo);
            return obj.CalcResult();
        }

        /// <summary>
        /// Both before children get the same cut time, feeds, spindle speed and cut rate, since
        /// each comes from the same row condition; only temperature and depth differ between them.
        /// The order of steps is fixed: SetAfterResult reads the before cut time and feeds, and
        /// CalcGraphValue needs all four children filled.
        /// </summary>
        Result CalcResult() {
            var returnRes = new Result();
            returnRes.HobExp = HobExpInfo;
            returnRes.ResultConfig = CalcCond;
            double time = CalcCutTime(CalcCond.TargetSpan);
            var cond = Seq.SearchRowCondition(CalcCond.TargetSpan);
            returnRes.BefoFinishChildRes.CuttingCutterTemp = cond.FinishingCuttingCutterTemp;
            returnRes.BefoRoughChildRes.CuttingCutterTemp = cond.RoughCuttingCutterTemp;

            returnRes.BefoFinishChildRes.CuttingDepthAp = cond.FinishingCuttingDepthAp;
            returnRes.BefoRoughChildRes.CuttingDepthAp = cond.RoughCuttingDepthAp;
            var lis = new System.Collections.Generic.List<ResultChild>();
            lis.Add(returnRes.BefoFinishChildRes);
            lis.Add(returnRes.BefoRoughChildRes);
            foreach (var item in lis) {
                item.CutTime= time;
                // A null measured value becomes -1, which fails the > 0 test in ValidateValue and
                // so falls back to the most frequent trend value of the span.
                item.FeedMin = ValidateValue(cond.MeasFeedRate ?? -1, CutResultTrendType.Feed);
                item.FeedRev = ValidateValue(cond.MeasRoundFeedRate ?? -1, CutResultTrendType.FeedRev);
                item.AxisRev = ValidateValue(GetAxisRev(cond), CutResultTrendType.AxisRev);
                var calcCutRate = CalcCutRate(CalcCond.TargetSpan);
                // Cut rate falls back to the computed Vc rather than to a trend, and that computed
                // value is used as it is, so it may be 0 or -1 when no tool or no rpm trend
                // exists.
                item.CutRate = ValidateValue(cond.MeasCutRate ?? -1, calcCutRate);
            }
            SetAfterResult(returnRes);
            CalcGraphValue(returnRes);
            return returnRes;
        }
        /// <summary>
        /// Rounds the extremes to hundreds and widens them, so the axis always covers at least 500
        /// to 1000 in steps of 100. For example, min 300 and max 1200 give 300 through 1200, while
        /// min 700 and max 800 give 500 through 1000.
        /// </summary>
        System.Collections.Generic.List<double> GetTempRange(double min, double max) {
            return Range.New(
                Math.Min(500d, (min / 100).ToInt() * 100),
                Math.Max(1000d, (max / 100).ToInt() * 100),
                100d).GetValues();
        }

        /// <summary>
        /// Builds one curve per temperature key of the graph, and each curve maps depth of cut to
        /// the cut speed that the span's hob expression gives at that depth and temperature.
        /// </summary>
        void CalcGraphValue(Result res) {
            var valueList = new System.Collections.Generic.List<double>()
                {
                    res.BefoRoughChildRes.CuttingCutterTemp,
                    res.BefoFinishChildRes.CuttingCutterTemp,
                    res.AftRoughChildRes.CuttingCutterTemp,
                    res.AftFinishChildRes.CuttingCutterTemp,
                }.Where(CalcHobConditionConfig.ValueIsValid).ToList();
            // At least one of the four temperatures must pass ValueIsValid, because Min and Max
            // throw on an empty list.
            res.TempGraph.Initialize(
                GetTempRange(valueList.Min(),
                             valueList.Max()),
                _ => new XyList<double>());
            var depVal = new System.Collections.Generic.List<double>();
            depVal.Add(res.AftRoughChildRes.CuttingDepthAp);
            depVal.Add(res.AftFinishChildRes.CuttingDepthAp);
            depVal.Add(res.BefoRoughChildRes.CuttingDepthAp);
            depVal.Add(res.BefoFinishChildRes.CuttingDepthAp);
            // The depth axis runs from 0.05 up to 1.5 times the largest of the four depths, in 100
            // equal steps. For a largest depth of 2 that is 0.05 to 3 with an interval of 0.0295.
            var min = 0.05;
            var max = depVal.Max() * 1.5;
            var interval = (max - min) / 100;
            var depRange = Range.New(
                min,
                max,
                interval
                ).GetValues();
            var hobexp = new HobExpression(Seq.GetHobExp(CalcCond.TargetSpan), 0, 0, 0);
            foreach (var temp in res.TempGraph.Keys.ToList())
                foreach (var val in depRange) {
                    var speed = hobexp.CalcCutSpeedFromAp_Temp(val, temp);
                    res.TempGraph[temp].Add(val, speed);
                }
        }

        /// <summary>
        /// The after results keep the targets from the configuration: rough uses the configured
        /// temperature and depth, while finishing uses its configured temperature but keeps the
        /// before finishing depth. Each side builds a HobExpression for its depth and temperature,
        /// plus a condition that carries the before cut time and feed.
        /// </summary>
        void SetAfterResult(Result res) {
            //荒加工
            res.AftRoughChildRes.CuttingCutterTemp = CalcCond.R_TargetTemp;
            res.AftFinishChildRes.CuttingCutterTemp = CalcCond.F_TargetTemp;


            res.AftRoughChildRes.CuttingDepthAp = CalcCond.R_Ap;
            res.AftFinishChildRes.CuttingDepthAp = res.BefoFinishChildRes.CuttingDepthAp;
            var hobexp = Seq.GetHobExp(CalcCond.TargetSpan);
            var roughHobExp = new HobExpression(hobexp, res.AftRoughChildRes.CuttingDepthAp, 0, res.AftRoughChildRes.CuttingCutterTemp);
            var roughcond = CreateRoughConditionForExp(res);
            // The after cut time is the before cut time minus the value returned here. For a
            // before time of 12 and a return of 3 it is 9, and a non-numeric difference becomes
            // -1.
            var roughTime = roughHobExp.CalcRoughPotential(roughcond, res.AftRoughChildRes.CuttingDepthAp);
            res.AftRoughChildRes.CutTime = ValidateValue(res.BefoRoughChildRes.CutTime - roughTime);
            res.AftRoughChildRes.AxisRev = ValidateValue(roughHobExp.ImpRpm);
            res.AftRoughChildRes.CutRate = ValidateValue(roughHobExp.ImpCutSpeed);
            res.AftRoughChildRes.FeedRev = ValidateValue(roughHobExp.ImpFeedRev);
            res.AftRoughChildRes.FeedMin = ValidateValue(roughHobExp.StFeedSpeed);

            //仕上加工
            //仕上加工の切込量は、前回のものを使用
            //仕上加工の刃温は指定値
            var finishingHobExp = new HobExpression(hobexp, res.AftFinishChildRes.CuttingDepthAp, 0, res.AftFinishChildRes.CuttingCutterTemp);
            var finishingcond = CreateFinishConditionForExp(res);
            // Unlike the rough call, no depth argument is passed here; the finishing depth was
            // given to the expression's constructor.
            var finishingTime = finishingHobExp.CalcFinishPotential(finishingcond);
            res.AftFinishChildRes.CutTime = ValidateValue(res.BefoFinishChildRes.CutTime - finishingTime);
            res.AftFinishChildRes.AxisRev = ValidateValue(finishingHobExp.ImpRpm);
            res.AftFinishChildRes.CutRate = ValidateValue(finishingHobExp.ImpCutSpeed);
            res.AftFinishChildRes.FeedRev = ValidateValue(finishingHobExp.ImpFeedRev);
            res.AftFinishChildRes.FeedMin = ValidateValue(finishingHobExp.StFeedSpeed);
        }
        /// <summary> 値が無効だったら、-1 に変換する。 </summary>
        double ValidateValue(double value) {
            if (!value.IsValue()) {
                return -1;
            }
            return value;
        }
        /// <summary>
        /// Carries the before rough cut time and per-minute feed together with the tool and work
        /// geometry from the configuration; the counts are converted with ToInt.
        /// </summary>
        LatestHobCuttingCondition CreateRoughConditionForExp(Result res) {
            return new LatestHobCuttingCondition() {
                CutTime = res.BefoRoughChildRes.CutTime,
                MeasFeedRate= res.BefoRoughChildRes.FeedMin,

                Module = CalcCond.Module,
                HobOuterDiameter = CalcCond.HobOuter,
                WorkTeethNum = CalcCond.WorkToothNum.ToInt(),
                HobCutterNum = CalcCond.CutterNum.ToInt(),
                HobThreads = CalcCond.HobThreads.ToInt()
            };
        }
        /// <summary>
        /// Same as the rough condition, plus the before feed per revolution.
        /// </summary>
        LatestHobCuttingCondition CreateFinishConditionForExp(Result res) {
            return new LatestHobCuttingCondition() {
                CutTime = res.BefoFinishChildRes.CutTime,
                MeasFeedRate= res.BefoFinishChildRes.FeedMin,

                Module = CalcCond.Module,
                HobOuterDiameter = CalcCond.HobOuter,
                WorkTeethNum = CalcCond.WorkToothNum.ToInt(),
                HobCutterNum = CalcCond.CutterNum.ToInt(),
                HobThreads = CalcCond.HobThreads.ToInt(), 
                MeasRoundFeedRate= res.BefoFinishChildRes.FeedRev,//カットレートの計算に使うため。
            };
        }
        /// <summary>
        /// Prefers the work axis speed when it is positive, and otherwise uses the tool axis speed.
        /// With work null or 0 and tool 300 the result is 300; when both are missing the result is
        /// -1.
        /// </summary>
        private double GetAxisRev(LatestHobCuttingCondition cond) {
            if ((cond.WorkAxisRev ?? 0) > 0)
                return cond.WorkAxisRev ?? -1;
            return cond.ToolAxisRev ?? -1;
        }
        /// <summary>
        /// 切削速度Vcを計算して求める。
        /// </summary>
        private double CalcCutRate(PrgSpan span) {
            // Vc is the tool diameter times π times the average spindle speed, divided by 1000; a
            // diameter of 80 and an average of 200 give about 50.27. No tool gives 0, and no rpm
            // trend gives -1.
            var tool = CalcHobConditionSeq.GetTool(Seq.CurrentCutResult, span);
            if (tool == null)
                return 0;
            var vc = Seq.CurrentCutResult.TargetPathResult.GetTrend(CutResultTrendType.AxisRev, span);
            if (!vc.Any())
                return -1;
            return tool.Dia * Math.PI * vc.Average() / 1000;
        }
        /// <summary>
        /// Keeps the condition value only when it is valid and positive, so both 0 and -1 select
        /// the computed value.
        /// </summary>
        double ValidateValue(double condValue, double calcValue) {
            if (CalcHobConditionConfig.ValueIsValid(condValue) && condValue > 0)
                return condValue;
            return calcValue;
        }
        /// <summary>
        /// Same rule, but the fallback is the most frequent value of the given trend over the
        /// target span, or -1 when the span has no trend data.
        /// </summary>
        double ValidateValue(double condValue, CutResultTrendType type) {
            if (CalcHobConditionConfig.ValueIsValid(condValue) && condValue > 0)
                return condValue;
            var trends = Seq.CurrentCutResult.TargetPathResult.GetTrend(type, CalcCond.TargetSpan);
            if (!trends.Any())
                return -1;
            return trends.MostDetectValue();
        }
        /// <summary> CondRow 一つの時間を求める。</summary>
        /// <remarks>deltaTime * 停止中でない稼働状態の個数 を分に換算。</remarks>
        double CalcCutTime(PrgSpan span) {
            // With a trend interval of 1000 ms and 90 non-paused samples in the span, the result
            // is 90000 ms, which is 1.5 minutes.
            var dateCollection = span.GetDates(Seq.CurrentCutResult.TrendInterval);
            var ops = Seq.Operations.GetOperationTypes(dateCollection, Seq.CurrentCutResult.TargetPathNo)
                .Where(x => !x.IsPause()).ToList();
            return System.TimeSpan.FromMilliseconds(
                Seq.CurrentCutResult.TrendInterval * ops.Count).TotalMinutes;
        }
    }
}
