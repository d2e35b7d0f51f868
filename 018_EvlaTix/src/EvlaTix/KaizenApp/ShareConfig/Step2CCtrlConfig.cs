/*
 * Stores step 2C's selected info display string, which is the only entry its flow reads and
 * writes. The property is initialized to an empty string in the second partial declaration and
 * registered with the same empty string.
 */
using Ralvero.Common.Data;

namespace EvlaTix.KaizenApp.ShareConfig
{
    internal partial class Step2CCtrlConfig : StepCtrlConfig
    {
        private IniFlow<Step2CCtrlConfig> Flow
        {
            get
            {
                var f = new IniFlow<Step2CCtrlConfig>(this);
                f.Add(x => x.SelectedInfoDisplayString, "");
                return f;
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
    }

    partial class Step2CCtrlConfig
    {
        public string SelectedInfoDisplayString { get; set; } = "";
    }
}
