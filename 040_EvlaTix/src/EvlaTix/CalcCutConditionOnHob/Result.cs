/*
 * Holds one hob cutting-condition result. It has four child results (before and after, each rough
 * and finish), the configuration that produced them and temperature graph data. ResultToExcel
 * reads these children row by row.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio.SqlServerModel;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.CalcCutConditionOnHob {
    class Result {

        public HobExpressionInfo HobExp { get; internal set; }
        public ResultChild BefoRoughChildRes { get; set; } = new ResultChild();
        public ResultChild BefoFinishChildRes { get; set; } = new ResultChild();
        public ResultChild AftRoughChildRes { get; set; } = new ResultChild();
        public ResultChild AftFinishChildRes { get; set; } = new ResultChild();
        /// <summary>
        /// Adds the raw CutTime values, so a child left at its -1 default lowers the sum.
        /// ResultToExcel writes any negative sum as 0.
        /// </summary>
        public double BeforeSumCutTime { get { return BefoRoughChildRes.CutTime + BefoFinishChildRes.CutTime; } }
        public double AftSumCutTime { get { return AftRoughChildRes.CutTime + AftFinishChildRes.CutTime; } }
        /// <summary>
        /// Returns the largest cutting rate and the largest cutting depth across all four children.
        /// For example, rates of 120, 80, 150 and 90 give 150 as the first value.
        /// </summary>
        public (double m, double m2) GetMaxV_Ap() {
            var v = new List<double>() { BefoRoughChildRes.CutRate, BefoFinishChildRes.CutRate, AftRoughChildRes.CutRate, AftFinishChildRes.CutRate }.Max();
            var a = new List<double>() { BefoRoughChildRes.CuttingDepthAp, BefoFinishChildRes.CuttingDepthAp, AftRoughChildRes.CuttingDepthAp, AftFinishChildRes.CuttingDepthAp }.Max();
            return (v, a);
        }
        /// <summary>
        /// Returns object so that a cell can hold either the number or "-". The "-" is used for any
        /// value that CalcHobConditionConfig.ValueIsValid rejects.
        /// </summary>
        internal static object ToDgvValue(double value) {
            if (CalcHobConditionConfig.ValueIsValid(value).Not())
                return "-";
            return value;
        }
        public Dictionary<double, XyList<double>> TempGraph { get; set; } = new Dictionary<double, XyList<double>>();
        public CalcHobConditionConfig ResultConfig { get; set; } = new CalcHobConditionConfig();
    }
    internal class ResultChild
    {
        /// <summary>
        /// Every value starts at -1 until a calculation assigns it.
        /// </summary>
        public double CuttingCutterTemp { get; set; } = -1;
        public double CuttingDepthAp { get; set; } = -1;
        public double CutRate { get; set; } = -1;
        public double AxisRev { get; set; } = -1;
        public double FeedRev { get; set; } = -1;
        public double FeedMin { get; set; } = -1;
        public double CutTime { get; set; } = -1;
    }
}
