// Data contracts of the high-speed sampling settings operations (SearchHighSpeedSamplingSettings),
// written from their use in EvlaTix.HighSpeedSamplingPlugin, 037's MenuSeq and 001's LearningSeq.
using System.Collections.Generic;

namespace GalleVio.ServiceArgses
{
    public partial class SearchHighSpeedSamplingSettingArgs
    {
        /// <summary>The machines whose settings are asked for</summary>
        public List<string> McIds { get; set; } = new List<string>();

        public SearchHighSpeedSamplingSettingArgs()
        {
        }

        public SearchHighSpeedSamplingSettingArgs(string mcId) => McIds.Add(mcId);

        public SearchHighSpeedSamplingSettingArgs(List<string> mcIds) => McIds = mcIds;
    }
}
