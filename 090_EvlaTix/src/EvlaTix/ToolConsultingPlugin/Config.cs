/*
 * Settings class that reads and writes itself to an ini store through an IniFlow bound to this
 * instance. The constructor calls the base Clear so a new instance starts from its reset state.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.ViewerPluginBase;
using GalleVio.Enums;
using System.ComponentModel;

namespace EvlaTix.ToolConsultingPlugin
{
    #region Config

    [TypeConverter(typeof(CommentPropertyConverter))]
    class Config : ConfigBase
    {
        public Config()
        {
            Clear();
        }
        /// <summary>
        /// A new flow is built on every access, and this class adds no entries to it, so Read and
        /// Write carry none of its own properties.
        /// </summary>
        IniFlow<Config> Flow
        {
            get
            {
                return new IniFlow<Config>(this);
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

    #endregion
}
