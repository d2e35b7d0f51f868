/*
 * Persists the machine's base power figures, each with a default, and clamps them into fixed
 * ranges. GetPower picks one of these figures for a machine operation type. Stopped and idle
 * states give StopBasePower, tool change gives AtcApcPower, program execution as judged by
 * IsPrgExec(true) gives MovingBasePower, and anything else gives 0.
 */
using System;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.NcLib;

namespace EvlaTix.KMLL
{
    public class McPowerConfig : ConfigBase, IMcPowerConfig
    {
        public bool Enabled { get; set; }
        public double StopBasePower { get; set; }
        public double MovingBasePower { get; set; }
        public double AtcApcPower { get; set; }
        public double NonLoadedSpindlePower { get; set; }
        public double MotorEfficiency { get; set; }

        /// <summary>
        /// A new IniFlow with the same bindings and defaults is built on every access. Read and
        /// write therefore each work on a fresh flow.
        /// </summary>
        private IniFlow<McPowerConfig> Flow
        {
            get
            {
                var flow = new IniFlow<McPowerConfig>(this);
                // Defaults: disabled, 4000 for both base powers, 6000 for tool change, 2000 for
                // the unloaded spindle and 80 for efficiency.
                flow.Add(x => x.Enabled, false);
                flow.Add(x => x.StopBasePower, 4000d);
                flow.Add(x => x.MovingBasePower, 4000d);
                flow.Add(x => x.AtcApcPower, 6000d);
                flow.Add(x => x.NonLoadedSpindlePower, 2000d);
                flow.Add(x => x.MotorEfficiency, 80d);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        public override void Validate()
        {
            // Both base powers are limited to 0 to 100000, the other powers to 0 to 1000000, and
            // efficiency to 10 to 100.
            StopBasePower = BasePowerRange.ValidateValue(StopBasePower);
            MovingBasePower = BasePowerRange.ValidateValue(MovingBasePower);
            AtcApcPower = PowerRange.ValidateValue(AtcApcPower);
            NonLoadedSpindlePower = PowerRange.ValidateValue(NonLoadedSpindlePower);
            MotorEfficiency = EfficiencyRange.ValidateValue(MotorEfficiency);
        }

        public Range<double> BasePowerRange => new Range<double>(0, 100000, 1);
        public Range<double> PowerRange => new Range<double>(0, 1000000, 1);
        public Range<double> EfficiencyRange => new Range<double>(10, 100, 1);

        public double GetPower(OperationType op)
        {
            // Example: OperationType.Reset is in the stopped list and returns StopBasePower, 4000
            // by default. A type that matches no case returns 0.
            return op.Switch<OperationType>()
                .Case(x => new[]
                {
                    OperationType.Open, OperationType.Close,
                    OperationType.Emergency, OperationType.Reset,
                    OperationType.MacroAlarmState, OperationType.Finishing, OperationType.NonOperation
                }.Contains(x), StopBasePower)
                .Case(OperationType.ATCChange, AtcApcPower)
                .Case(x => x.IsPrgExec(true), MovingBasePower)
                .Default(0);
        }
    }
}
