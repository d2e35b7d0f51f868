/*
 * Tool-wear version of ConfigSeqBase. It edits through ToolWearEditSeq and maps list, save and
 * delete onto the tool-wear calls of Program.Viewer.Service. Save and delete each wrap one config
 * or id in a single-element list.
 */
using EvlaTix.KMLL.Configs;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System.Collections.Generic;

namespace EvlaTix.RemoteCameraPlugin
{
    class ToolWearSeq : ConfigSeqBase
    {
        protected override ConfigEditSeqBase CreateEditSeq()
        {
            return new ToolWearEditSeq();
        }
        protected override IEnumerable<IImageJudgeConfig> GetConfigs(List<string> mcIds)
        {
            // The filter is taken from Config.McIds, which is the same list RefreshConfigs passes
            // in.
            var args = new GetToolWearConfigArgs() { McIds = Config.McIds };
            return Program.Viewer.Service.GetToolWearConfigs(args);
        }
        protected override void UpdateConfigs(IImageJudgeConfig config)
        {
            // Configs given to this method are expected to be ToolWearConfig instances.
            var args = new UpdateToolWearConfigArgs() { Configs = new List<ToolWearConfig>() { (config as ToolWearConfig)! } };
            Program.Viewer.Service.UpdateToolWearConfigs(args);
        }
        protected override void DeleteConfigs(string id)
        {
            var args = new DeleteToolWearConfigArgs() { Ids = new List<string>() { id } };
            Program.Viewer.Service.DeleteToolWearConfigs(args);
        }
        public override ImageJudgeType ImageJudgeType => ImageJudgeType.ToolWear;
    }
}
