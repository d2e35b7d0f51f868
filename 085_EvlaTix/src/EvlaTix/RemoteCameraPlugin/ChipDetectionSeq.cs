/*
 * Connects the chip-detection configuration type to the generic sequence base. It creates
 * ChipDetectionEditSeq editors and routes get, update and delete requests to the viewer service's
 * chip-detection methods.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLL.Configs;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.Remotes;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace EvlaTix.RemoteCameraPlugin {
  internal class ChipDetectionSeq : ConfigSeqBase {
    protected override ConfigEditSeqBase CreateEditSeq() {
      return new ChipDetectionEditSeq();
    }

    protected override IEnumerable<IImageJudgeConfig> GetConfigs(
      List<string> mcIds) {
      return Program.Viewer.Service.GetChipDetectionConfigs(
        new GetChipDetectionConfigArgs { McIds = Config.McIds });
    }

    protected override void UpdateConfigs(IImageJudgeConfig config) {
      // The single configuration is sent as a one-element list; the cast yields null if it is
      // another configuration type.
      Program.Viewer.Service.UpdateChipDetectionConfigs(
        new UpdateChipDetectionConfigArgs {
          Configs = new List<ChipDetectionConfig> {
            config as ChipDetectionConfig
          }
        });
    }
    
    protected override void DeleteConfigs(string id) {
      // The single id is wrapped in a list to fit the service's batch delete arguments.
      Program.Viewer.Service.DeleteChipDetectionConfigs(
        new DeleteChipDetectionConfigArgs {
          Ids = new List<string> {id}
        });
    }
    
    public override ImageJudgeType ImageJudgeType {
      get { return ImageJudgeType.ChipDetection; }
    }
  }
}
