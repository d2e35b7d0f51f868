// The spindle torque curve of the data logger's types (see KMLib's NcLibTypes.cs), declared here, below the server
// contracts, since the tool consulting records (KMC's contracts) carry a machine's torque curve.
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMLib
{
    using Ralvero.Common.Data;

    /// <summary>A point of a spindle's torque curve: the torque at a spindle rev</summary>
    public class TorqueChara : ConfigBase
    {
        public int MainAxisRev { get; set; }
        public double Torque { get; set; }

        private IniFlow<TorqueChara> Flow
        {
            get
            {
                var x = new IniFlow<TorqueChara>(this);
                x.Add(c => c.MainAxisRev, 0);
                x.Add(c => c.Torque, 0.0);
                return x;
            }
        }
        protected override bool ReadInner(IniBase ini) { return Flow.Read(ini); }
        protected override bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }
        public override void Validate()
        {
            MainAxisRev = System.Math.Max(0, MainAxisRev);
            Torque = System.Math.Max(0, Torque);
        }
    }

    /// <summary>A spindle's torque curve (its points sorted by rev)</summary>
    public class AxisTorqueChara : ConfigBase
    {
        public bool Enabled { get; set; }
        public string TargetAxisName { get; set; } = "";
        public List<TorqueChara> Charas { get; set; } = new List<TorqueChara>();
        public bool HasTorqueChara => Charas.Count > 0;

        private IniFlow<AxisTorqueChara> Flow
        {
            get
            {
                var x = new IniFlow<AxisTorqueChara>(this);
                x.Add(c => c.Enabled, false);
                x.Add(c => c.TargetAxisName, "");
                x.AddConfigList(() => Charas, "Chara");
                return x;
            }
        }
        protected override bool ReadInner(IniBase ini) { return Flow.Read(ini); }
        protected override bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }
        public override void Validate()
        {
            Charas.Sort((a, b) => a.MainAxisRev.CompareTo(b.MainAxisRev));
            Charas.ForEach(c => c.Validate());
        }
    }
}
