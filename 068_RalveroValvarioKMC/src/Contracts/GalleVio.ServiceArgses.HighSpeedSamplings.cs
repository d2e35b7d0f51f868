// Data contracts of the high-speed sampling settings operations (Search/UpdateHighSpeedSamplingSettings),
// written from their use in EvlaTix.HighSpeedSamplingPlugin.
using System.Collections.Generic;
using GalleVio.SqlServerModel;

namespace GalleVio.ServiceArgses
{
    public partial class SearchHighSpeedSamplingSettingArgs
    {
        /// <summary>The machines whose settings are asked for</summary>
        public List<string> McIds { get; set; } = new List<string>();

        public SearchHighSpeedSamplingSettingArgs()
        {
        }

        public SearchHighSpeedSamplingSettingArgs(List<string> mcIds) => McIds = mcIds;
    }

    public partial class UpdateHighSamplingSettingArgs
    {
        /// <summary>The settings to store, each replacing the one with its Id</summary>
        public List<HighSpeedSamplingSetting> Settings { get; set; } = new List<HighSpeedSamplingSetting>();
    }
}
