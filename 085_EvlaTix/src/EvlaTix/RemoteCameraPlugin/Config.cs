/*
 * Holds the plugin's settings: one list of strings, McIds, which an IniFlow maps to and from an
 * INI source with an empty list as its default.
 */
using Ralvero.Common.Data;
using System.Collections.Generic;

namespace EvlaTix.RemoteCameraPlugin
{
    internal class Config : ConfigBase
    {
        /// <summary>
        /// Built anew on each access and bound to this instance, so both reads and writes use the
        /// current property.
        /// </summary>
        private IniFlow<Config> Flow
        {
            get
            {
                var flow = new IniFlow<Config>(this);
                flow.Add(x => x.McIds, new List<string>());
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini)
            => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all)
            => Flow.Write(ini, all);

        public override void Validate()
        {
        }

        #region Properties

        public List<string> McIds { get; set; } = new List<string>();

        #endregion Properties
    }
}
