/*
 * Holds the calculation settings, each with a default, and exchanges them with an INI source
 * through an IniFlow that maps every property. ReadInner and WriteInner both build that flow
 * afresh through Flow. Validate pulls ComplianceRangeMin down when it exceeds ComplianceRangeMax.
 * The Range properties return new fixed bounds on every read and are not part of the INI mapping.
 */
using System;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System.Runtime.Serialization.Formatters.Binary;
using System.Linq.Expressions;
using EvlaTix.KMLib;

namespace EvlaTix.VibrationStabilityLimitLine.LimitLines
{
    internal class CalcParam : ConfigBase
    {
        internal double CutStartAngle { get; set; } = 0;

        internal double CutEndAngle { get; set; } = 1.047197551;

        internal int CutterCount { get; set; } = 2;

        internal int MaxTimes { get; set; } = 10;

        internal int MinDivisions { get; set; } = 200;

        internal double SpecificCutForce { get; set; } = 1300.0;

        internal double Kr { get; set; } = 0.4;

        internal int ComplianceRangeMin { get; set; } = 50;

        internal int ComplianceRangeMax { get; set; } = 2000;

        internal Range<int> ComplianceHzRange => new Range<int>(10, 2000);

        internal Range<double> RadRange => new Range<double>(0, 99);

        /// <summary>
        /// A new IniFlow bound to this instance is built on every access. The value passed to each
        /// Add equals that property's initializer, so change both together.
        /// </summary>
        private IniFlow<CalcParam> Flow
        {
            get
            {
                var f = new IniFlow<CalcParam>(this);
                f.Add(x => x.ComplianceRangeMin, 50);
                f.Add(x => x.ComplianceRangeMax, 2000);
                f.Add(x => x.CutStartAngle, 0.0);
                f.Add(x => x.CutEndAngle, 1.047197551);
                f.Add(x => x.CutterCount, 2);
                f.Add(x => x.MaxTimes, 10);
                f.Add(x => x.MinDivisions, 200);
                f.Add(x => x.SpecificCutForce, 1300.0);
                f.Add(x => x.Kr, 0.4);
                return f;
            }
        }

        public Range<int> IntRange => new Range<int>(0, 1000000);

        public Range<double> DoubleRange => new Range<double>(-9999, 9999);

        public Range<double> SpCutForceRange => new Range<double>(0, 99999999999.0);

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public override void Validate()
        {
            // Only the minimum moves. For example, Min 3000 and Max 2000 both end at 2000. Neither
            // value is checked against ComplianceHzRange here.
            if (ComplianceRangeMin > ComplianceRangeMax) ComplianceRangeMin = ComplianceRangeMax;
        }
    }
}
