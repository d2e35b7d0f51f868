using System;
using System.Data;
using System.Globalization;
using System.Text.RegularExpressions;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMLib.HobExpressions
{
    /// <summary>
    /// A hob's expressions (HobExpressionInfo) worked for one depth of cut and cutter temperature.
    /// AfterImpVExp gives the cutting speed Vc [m/min] from the variables ap [mm] and T [°C]
    /// (CutterTempExp gives T from Vc and ap); the expressions are arithmetic (+ - * / and brackets).
    /// </summary>
    public class HobExpression
    {
        public HobExpression(HobExpressionInfo info, double ap, double feedRev, double temp)
        {
            Info = info;
            Ap = ap;
            ImpFeedRev = feedRev;
            Temp = temp;
            ImpCutSpeed = CalcCutSpeedFromAp_Temp(ap, temp);
        }

        public HobExpressionInfo Info { get; }
        public double Ap { get; }
        public double Temp { get; }
        /// <summary>Cutting speed after the change [m/min]</summary>
        public double ImpCutSpeed { get; private set; }
        /// <summary>Hob revolutions after the change [min-1]: Vc * 1000 / (π * hob outer diameter)</summary>
        public double ImpRpm { get; private set; }
        /// <summary>Feed per work revolution after the change [mm/rev]</summary>
        public double ImpFeedRev { get; private set; }
        /// <summary>Feed speed after the change [mm/min]: feed per work revolution * work revolutions</summary>
        public double StFeedSpeed { get; private set; }

        /// <summary>Vc from AfterImpVExp for the depth of cut ap and the cutter temperature T</summary>
        public double CalcCutSpeedFromAp_Temp(double ap, double temp) => Evaluate(Info?.AfterImpVExp, ("ap", ap), ("T", temp));

        /// <summary>The cutter temperature from CutterTempExp for the cutting speed Vc and the depth of cut ap</summary>
        public double CalcCutterTemp(double vc, double ap) => Evaluate(Info?.CutterTempExp, ("Vc", vc), ("ap", ap));

        /// <summary>
        /// The roughing time saved [min] at the depth of cut ap: the measured feed per work revolution is kept
        /// (MeasRoundFeedRate, else the measured feed speed over the work revolutions at the new speed), so the time
        /// falls as the feed speed rises: CutTime - CutTime * MeasFeedRate / StFeedSpeed.
        /// </summary>
        public double CalcRoughPotential(LatestHobCuttingCondition cond, double ap)
        {
            SetSpeeds(cond);
            if (!(ImpFeedRev > 0))
                ImpFeedRev = (cond.MeasFeedRate ?? 0) / WorkRpm(cond);
            return SavedTime(cond);
        }

        /// <summary>The finishing time saved [min], as CalcRoughPotential with the finishing depth of cut</summary>
        public double CalcFinishPotential(LatestHobCuttingCondition cond) => CalcRoughPotential(cond, Ap);

        void SetSpeeds(LatestHobCuttingCondition cond)
        {
            ImpRpm = ImpCutSpeed * 1000 / (Math.PI * cond.HobOuterDiameter);
            if (cond.MeasRoundFeedRate is double f && f > 0)
                ImpFeedRev = f;
        }

        double WorkRpm(LatestHobCuttingCondition cond) => ImpRpm * cond.HobThreads / cond.WorkTeethNum;

        double SavedTime(LatestHobCuttingCondition cond)
        {
            StFeedSpeed = ImpFeedRev * WorkRpm(cond);
            var time = cond.CutTime ?? 0;
            return time - time * (cond.MeasFeedRate ?? 0) / StFeedSpeed;
        }

        static double Evaluate(string exp, params (string Name, double Value)[] vars)
        {
            if (string.IsNullOrWhiteSpace(exp))
                return double.NaN;
            foreach (var (name, value) in vars)
                exp = Regex.Replace(exp, $@"\b{name}\b", "(" + value.ToString("R", CultureInfo.InvariantCulture) + ")");
            using (var table = new DataTable())
                return Convert.ToDouble(table.Compute(exp, ""), CultureInfo.InvariantCulture);
        }
    }
}
