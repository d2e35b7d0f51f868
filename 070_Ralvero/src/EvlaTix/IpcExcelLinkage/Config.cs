/*
 * Holds settings stored in INI form; reading and writing go through an IniFlow that covers this
 * object and its AppValues child section.
 */
using Ralvero.Common.Data;

namespace EvlaTix.IpcExcelLinkage
{
    class Config : ConfigBase
    {
        IniFlow<Config> Flow { get; }
        public AppValuesConfig AppValues { get; } = new AppValuesConfig();
        public Config()
        {
            Flow = new IniFlow<Config>(this);
            // The child is registered under the property's own name via nameof, so renaming the
            // property changes the name it is stored under.
            Flow.AddChildConfig(AppValues, nameof(AppValues));
            Clear();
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
        }
    }
}
