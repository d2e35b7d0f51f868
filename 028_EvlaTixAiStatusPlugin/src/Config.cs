/*
 * Holds plugin settings (column visibility flags and a nested AI status config) and registers both
 * with an IniFlow, which carries out the INI reading and writing. The constructor must build the
 * flow and its entries before calling Clear.
 */
using System.Collections.Generic;

using Ralvero.Common.Data;

namespace EvlaTix.AiStatusPlugin
{
    [System.ComponentModel.TypeConverter(
        typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    class Config : ConfigBase
    {
        IniFlow<Config> Flow { get; }

        /// <summary>列表的显示/隐藏状态</summary>
        public Dictionary<string, bool> ColVisibles { get; set; }
            = new Dictionary<string, bool>();

        /// <summary>AI状态管理的配置数据</summary>
        public AiStatusConfig AiStatus { get; } = new AiStatusConfig();

        public Config()
        {
            this.Flow = new IniFlow<Config>(this);
            // The empty dictionary is the registered default for ColVisibles.
            this.Flow.Add(x => x.ColVisibles, new Dictionary<string, bool>());
            // AiStatus is registered as a child config under the name "AiStatus".
            this.Flow.AddChildConfig(this.AiStatus, "AiStatus");
            this.Clear();
        }
        protected override bool ReadInner(IniBase ini) { return this.Flow.Read(ini); }
        protected override bool WriteInner(IniBase ini, bool all) { return this.Flow.Write(ini, all); }
        /// <summary>
        /// Only AiStatus is validated; ColVisibles is not checked.
        /// </summary>
        public override void Validate()
        {
            this.AiStatus.Validate();
        }
    }
}
