// Data contracts of the sensing-tool settings operations (Search/Update/DeleteSensingToolSettings),
// written from their use in EvlaTix.SensingToolPlugin and the AI learning's setting choice.
using System.Collections.Generic;
using GalleVio.SqlServerModel;

namespace GalleVio.ServiceArgses
{
    public partial class SearchSensingToolSettingArgs
    {
        /// <summary>The machines whose settings are asked for</summary>
        public List<string> McIds { get; set; } = new List<string>();

        public SearchSensingToolSettingArgs()
        {
        }

        public SearchSensingToolSettingArgs(string mcId) => McIds.Add(mcId);

        public SearchSensingToolSettingArgs(List<string> mcIds) => McIds = mcIds;
    }

    public partial class UpdateSensingToolSettingArgs
    {
        /// <summary>The settings to store, each replacing the one with its Id</summary>
        public List<SensingToolSetting> Settings { get; set; } = new List<SensingToolSetting>();

        public UpdateSensingToolSettingArgs()
        {
        }

        public UpdateSensingToolSettingArgs(SensingToolSetting setting) => Settings.Add(setting);
    }

    public partial class DeleteSensingToolSettingArgs
    {
        public List<string> SettingIds { get; set; } = new List<string>();

        public DeleteSensingToolSettingArgs()
        {
        }

        public DeleteSensingToolSettingArgs(string settingId) => SettingIds.Add(settingId);
    }
}
