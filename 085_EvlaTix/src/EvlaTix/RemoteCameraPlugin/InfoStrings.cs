/*
 * Builds a multi-line text summary of an image judge configuration, where each label comes from a
 * numbered resource string and its value follows on the next line, indented by three spaces. Both
 * Create overloads join the label/value pairs from CreateList with newlines. The first overload
 * reads the config and machine from a sequence's edit state, and the second takes them directly.
 * CreateList adds entries shared by all configs, then entries gated by judge type support and by
 * the config's concrete type.
 */
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLL.Configs;
using GalleVio;
using GalleVio.Remotes;
using GalleVio.SqlServerModel;

namespace EvlaTix.RemoteCameraPlugin {
    static class InfoStrings {
        public static string Create(ConfigSeqBase seq) {
            var editSeq = seq.EditSeq;
            // With no edit in progress there is nothing to describe, so the method returns an
            // empty string without looking up machine info.
            if(!editSeq.IsEditing) {
                return "";
            }
            var mcInfo = seq.GetMcInfo(editSeq.Config.McId);
            // For example, a pair with label "Name" and value "Cfg1" becomes "Name\n   Cfg1".
            return CreateList(editSeq.Config, mcInfo)
                .Select((x) => x.Key + "\n   " + x.Value).JoinStr("\n");
        }

        public static string Create(IImageJudgeConfig config, MachineInfo mcInfo) {
            return CreateList(config, mcInfo).Select((x) => x.Key + "\n   " + x.Value).JoinStr("\n");
        }

        private static KeyValueList<string, string> CreateList(IImageJudgeConfig config, MachineInfo mcInfo) {
            var result = new KeyValueList<string, string>();
            result.Add(ResStr(1), config.Name);
            // A missing machine gives an empty value rather than a null dereference.
            result.Add(ResStr(2), mcInfo?.Name ?? "");
            if(ImageJudgeTypeMixIn.ToolSupport(config.ImageJudgeType)) {
                result.Add(ResStr(3), config.ToolNo.ToString());
            }
            result.Add(ResStr(4), config.CameraName);
            result.Add(ResStr(5), RemoteCameraTimingMixIn.Name(config.Timing));
            if(ImageJudgeTypeMixIn.FilterSupport(config.ImageJudgeType)) {
                result.Add(ResStr(6), config.Filter.ToolNamesStr);
                result.Add(ResStr(7), config.Filter.ToolNosStr);
                result.Add(ResStr(8), config.Filter.WorkPartsNamesStr);
                result.Add(ResStr(9), config.Filter.WorkPartsNosStr);
                result.Add(ResStr(10), config.Filter.WorkIdsStr);
                result.Add(ResStr(11), config.Filter.ProcessNamesStr);
                result.Add(ResStr(12), config.Filter.MainPrgsStr);
            }
            var toolWearConfig = config as ToolWearConfig;
            if(toolWearConfig != null) {
                // A negative binarization threshold drops that entry, while the pixel threshold is
                // always listed.
                if(toolWearConfig.BinarizationThreshold >= 0) {
                    result.Add(ResStr(13), toolWearConfig.BinarizationThreshold.ToString());
                }
                result.Add(ResStr(14), toolWearConfig.PixelThreshold.ToString());
            }
            var chipDetectionConfig = config as ChipDetectionConfig;
            if(chipDetectionConfig != null) {
                // Shows the second threshold first, so EdgeThreshold1 = 50 and EdgeThreshold2 =
                // 100 give "100, 50".
                result.Add(ResStr(15), chipDetectionConfig.EdgeThreshold2.ToString() + ", "
                    + chipDetectionConfig.EdgeThreshold1.ToString());
                result.Add(ResStr(16), chipDetectionConfig.Division.ToString());
                result.Add(ResStr(17), chipDetectionConfig.ChipThresholdPer.ToString() + "%");
                result.Add(ResStr(18), chipDetectionConfig.MeshThresholdPer.ToString() + "%");
            }
            var imageAiAlarmConfig = config as ImageAiAlarmConfig;
            if(imageAiAlarmConfig != null) {
                result.Add(ResStr(19), imageAiAlarmConfig.SamplingPer.ToString() + "%");
                result.Add(ResStr(20), imageAiAlarmConfig.SizeAttenuationStr);
                result.Add(ResStr(21), imageAiAlarmConfig.LearningRatio.ToString() + "%");
                // The value is one of two resource strings, chosen by the InferOnEdge flag.
                result.Add(ResStr(24), imageAiAlarmConfig.InferOnEdge ? ResStr(25) : ResStr(26));
            }
            result.Add(ResStr(22), config.JudgeEnabled.ToOnOff());
            return result;
        }


        /// <summary>
        /// Looks strings up by number within the "InfoStrings" section.
        /// </summary>
        private static string ResStr(int no) {
            return ViewerPlugin.ResStr.Get("InfoStrings", no);
        }
    }
}
