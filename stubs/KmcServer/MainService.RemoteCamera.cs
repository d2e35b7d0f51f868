// Stand-in for the server's in-machine camera operations: the tool-wear and chip-detection judge configs
// (Get/Update/Delete…Configs, kept in tool_wear_configs.xml and chip_detection_configs.xml as the client's
// contract serializes them) and a machine's remote config with its cameras (remote_cameras.csv: McId,Name,
// in the cameras' order; a machine listed there has its remote camera enabled).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;
using System.ServiceModel;
using GalleVio;
using GalleVio.Remotes;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolWearConfigs", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolWearConfigsResponse")]
        List<ToolWearConfig> GetToolWearConfigs(string loginKey, GetToolWearConfigArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateToolWearConfigs", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateToolWearConfigsResponse")]
        void UpdateToolWearConfigs(string loginKey, UpdateToolWearConfigArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteToolWearConfigs", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteToolWearConfigsResponse")]
        void DeleteToolWearConfigs(string loginKey, DeleteToolWearConfigArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetChipDetectionConfigs", ReplyAction = MainServiceNs.Ns + "/IMainService/GetChipDetectionConfigsResponse")]
        List<ChipDetectionConfig> GetChipDetectionConfigs(string loginKey, GetChipDetectionConfigArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateChipDetectionConfigs", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateChipDetectionConfigsResponse")]
        void UpdateChipDetectionConfigs(string loginKey, UpdateChipDetectionConfigArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteChipDetectionConfigs", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteChipDetectionConfigsResponse")]
        void DeleteChipDetectionConfigs(string loginKey, DeleteChipDetectionConfigArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetRemoteConfig", ReplyAction = MainServiceNs.Ns + "/IMainService/GetRemoteConfigResponse")]
        RemoteConfig GetRemoteConfig(string loginKey, string targetMcId);
    }

    public partial class MainService
    {
        const string ToolWearConfigsFile = "tool_wear_configs.xml", ChipDetectionConfigsFile = "chip_detection_configs.xml";

        List<T> ReadConfigs<T>(string file)
        {
            var path = Path.Combine(Store.Dir, file);
            if (!File.Exists(path)) return new List<T>();
            using (var stream = File.OpenRead(path))
                return (List<T>)new DataContractSerializer(typeof(List<T>)).ReadObject(stream);
        }

        /// <summary>The configs on the machines asked for that the user sees</summary>
        List<T> GetConfigs<T>(string loginKey, string file, List<string> mcIds) where T : IImageJudgeConfig
        {
            var visible = Visible(Get(loginKey).User, false).Select(x => x.McId).Where((mcIds ?? new List<string>()).Contains).ToList();
            lock (Store)
                return ReadConfigs<T>(file).Where(x => visible.Contains(x.McId)).ToList();
        }

        /// <summary>Adds or replaces (by Id) the configs given, removes those of the ids given, and writes the file back</summary>
        void ChangeConfigs<T>(string file, List<T> updates, List<string> deleteIds) where T : IImageJudgeConfig
        {
            lock (Store)
            {
                var all = ReadConfigs<T>(file);
                var removed = (updates ?? new List<T>()).Select(x => x.Id).Concat(deleteIds ?? new List<string>()).ToList();
                all = all.Where(x => !removed.Contains(x.Id)).Concat(updates ?? new List<T>()).ToList();
                using (var stream = File.Create(Path.Combine(Store.Dir, file)))
                    new DataContractSerializer(typeof(List<T>)).WriteObject(stream, all);
            }
        }

        public List<ToolWearConfig> GetToolWearConfigs(string loginKey, GetToolWearConfigArgs args) => GetConfigs<ToolWearConfig>(loginKey, ToolWearConfigsFile, args.McIds);
        public void UpdateToolWearConfigs(string loginKey, UpdateToolWearConfigArgs args) => ChangeConfigs(ToolWearConfigsFile, args.Configs, null);
        public void DeleteToolWearConfigs(string loginKey, DeleteToolWearConfigArgs args) => ChangeConfigs<ToolWearConfig>(ToolWearConfigsFile, null, args.Ids);
        public List<ChipDetectionConfig> GetChipDetectionConfigs(string loginKey, GetChipDetectionConfigArgs args) => GetConfigs<ChipDetectionConfig>(loginKey, ChipDetectionConfigsFile, args.McIds);
        public void UpdateChipDetectionConfigs(string loginKey, UpdateChipDetectionConfigArgs args) => ChangeConfigs(ChipDetectionConfigsFile, args.Configs, null);
        public void DeleteChipDetectionConfigs(string loginKey, DeleteChipDetectionConfigArgs args) => ChangeConfigs<ChipDetectionConfig>(ChipDetectionConfigsFile, null, args.Ids);

        /// <summary>The machine's remote config: its cameras from remote_cameras.csv</summary>
        public RemoteConfig GetRemoteConfig(string loginKey, string targetMcId)
        {
            Get(loginKey);
            var path = Path.Combine(Store.Dir, "remote_cameras.csv");
            var cameras = (File.Exists(path) ? File.ReadAllLines(path) : new string[0]).Where(x => !x.StartsWith("#")).Select(x => x.Split(','))
                .Where(r => r[0] == targetMcId).Select(r => new RemoteCameraItem { Name = r[1] }).ToList();
            return new RemoteConfig { CameraConfig = new RemoteCameraConfig { Items = cameras } };
        }
    }
}
