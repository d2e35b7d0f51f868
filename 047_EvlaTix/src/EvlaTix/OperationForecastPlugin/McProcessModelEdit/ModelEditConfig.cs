/*
 * Holds a machine and its process selection for model editing, persisted through an IniFlow that
 * maps the machine as a child section and the process fields as flat keys. Assigning a different
 * machine resets the process.
 */
using System.ComponentModel;

using Ralvero.Common.UI;
using Ralvero.Common.Data;

using EvlaTix.KMLib;

using GalleVio;

namespace EvlaTix.OperationForecastPlugin.McProcessModelEdit
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    class ModelEditConfig : ConfigBase
    {
        private MachineInfo _Mc = new MachineInfo();

        public MachineInfo Mc
        {
            get => _Mc;
            set
            {
                // Keeps the current process only when the incoming machine has the same McId,
                // otherwise starts an empty one; this must run before CopyFrom, which makes
                // _Mc.McId equal value.McId.
                Process = (_Mc.McId == value.McId) ? Process : new PipeProcessInfo();
                _Mc.CopyFrom(value);
            }
        }
        public PipeProcessInfo Process { get; set; }  = new PipeProcessInfo();

        private IniFlow<ModelEditConfig> Flow { get; }

        protected override string DefaultFilePath => "";

        public ModelEditConfig()
        {
            Flow = new IniFlow<ModelEditConfig>(this);

            Flow.AddChildConfig(Mc, "Mc");

            Flow.Add(x => x.Process.PrgName, "ProcessPrgName", "");
            Flow.Add(x => x.Process.ProcessName, "ProcessProcessName", "");
            Flow.Add(x => x.Process.PartsName, "ProcessPartsName", "");
            Flow.Add(x => x.Process.PartsNum, "ProcessPartsNum", "");
            Flow.Add(x => x.Process.Material, "ProcessMaterial", "");

            Clear();

        }

        public bool IsValid => Mc.ValidMcId && !Process.ProcessKey.IsNullOrWhiteSpace();


        public void CopyFrom(ModelEditConfig src)
        {
            Mc.CopyFrom(src.Mc);
            // A new PipeProcessInfo is built from src.Process, so the two configs never hold one
            // shared process object.
            Process = new PipeProcessInfo(src.Process);
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        public override void Validate()
        {
        }

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

    }

}
