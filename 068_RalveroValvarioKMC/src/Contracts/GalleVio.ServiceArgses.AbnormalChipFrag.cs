// Data contracts of the abnormal chip-fragmentation program operations (Search/Update/DeleteAbnormalChipFragPrgInfoDbs)
// and of the high-speed sampling update, written from their use in EvlaTix.AbnormalChipFragPrgPlugin.
using System.Collections.Generic;
using GalleVio.SqlServerModel;

namespace GalleVio.ServiceArgses
{
    public partial class SearchAbnormalChipFragArgs
    {
        public SearchAbnormalChipFragArgs()
        {
        }

        public SearchAbnormalChipFragArgs(string mcId) => McIds = new List<string> { mcId };

        public SearchAbnormalChipFragArgs(List<string> mcIds) => McIds = mcIds;
    }

    public partial class UpdateAbnormalChipFragArgs
    {
        /// <summary>The settings to store, each replacing the one with its Id</summary>
        public List<AbnormalChipFragPrgInfo> Infos { get; set; } = new List<AbnormalChipFragPrgInfo>();
    }

    public partial class DeleteAbnormalChipFragArgs
    {
        public List<string> InfoIds { get; set; } = new List<string>();
    }

    public partial class UpdateHighSamplingSettingArgs
    {
        /// <summary>The settings to store, each replacing the one with its Id</summary>
        public List<HighSpeedSamplingSetting> HighSpeedSamplingSettings { get; set; } = new List<HighSpeedSamplingSetting>();
    }
}
