// Stand-in for the server's vibration analysis data (051's measurements: SearchVibrationAnalysisData,
// UpdateVibrationAnalysisData), kept in vibration_analysis_data.csv with each record's measurement in
// vibration_analysis/<Id>.xml; the work materials the limit line's Kc selector lists (GetDbWorkMaterials,
// work_materials.csv), the user's materials (GetMaterialUsageList, user_usage_materials.csv) and the specific
// cutting forces (GetAllSpecificCutForceKcInfos, specific_cut_force_kcs.csv).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchVibrationAnalysisData", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchVibrationAnalysisDataResponse")]
        List<VibrationAnalysisData> SearchVibrationAnalysisData(string loginKey, VibrationAnalysisDataSearchCondition condition);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateVibrationAnalysisData", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateVibrationAnalysisDataResponse")]
        void UpdateVibrationAnalysisData(string loginKey, UpdateVibrationAnalysisDataArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetDbWorkMaterials", ReplyAction = MainServiceNs.Ns + "/IMainService/GetDbWorkMaterialsResponse")]
        List<WorkMaterial> GetDbWorkMaterials(string loginKey);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMaterialUsageList", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMaterialUsageListResponse")]
        List<UserUsageMaterial> GetMaterialUsageList(string loginKey);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAllSpecificCutForceKcInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAllSpecificCutForceKcInfosResponse")]
        List<SpecificCutForceKcInfo> GetAllSpecificCutForceKcInfos(string loginKey);
    }

    public partial class MainService
    {
        const string VibrationAnalysisFile = "vibration_analysis_data.csv", VibrationAnalysisDir = "vibration_analysis";

        /// <summary>The measurements of the machines asked for that the user sees, each with its measurement</summary>
        public List<VibrationAnalysisData> SearchVibrationAnalysisData(string loginKey, VibrationAnalysisDataSearchCondition condition)
        {
            var mcIds = Visible(Get(loginKey).User, false).Select(x => x.McId).Where(condition.SelectedMcIdList.Contains).ToList();
            var list = ReadRecords<VibrationAnalysisData>(VibrationAnalysisFile).Where(x => mcIds.Contains(x.McId)).ToList();
            foreach (var x in list)
            {
                var path = Path.Combine(Store.Dir, VibrationAnalysisDir, x.Id + ".xml");
                x.MeasData = File.Exists(path) ? File.ReadAllText(path) : "";
            }
            return list;
        }

        /// <summary>Stores the measurement in place of its Id (a new Id when it has none)</summary>
        public void UpdateVibrationAnalysisData(string loginKey, UpdateVibrationAnalysisDataArgs args)
        {
            Get(loginKey);
            var data = args.AnalysisData;
            if (string.IsNullOrEmpty(data.Id)) data.Id = Guid.NewGuid().ToString();
            Directory.CreateDirectory(Path.Combine(Store.Dir, VibrationAnalysisDir));
            File.WriteAllText(Path.Combine(Store.Dir, VibrationAnalysisDir, data.Id + ".xml"), data.MeasData ?? "");
            data.MeasData = "";
            WriteRecord(VibrationAnalysisFile, data, x => x.Id);
        }

        public List<WorkMaterial> GetDbWorkMaterials(string loginKey) => GetAllWorkMaterial(loginKey);

        /// <summary>user_usage_materials.csv: the numbers of the work materials the users use</summary>
        public List<UserUsageMaterial> GetMaterialUsageList(string loginKey)
        {
            Get(loginKey);
            return MasterRows("user_usage_materials.csv").Select(r => new UserUsageMaterial { WorkMaterialId = int.Parse(r[0]) }).ToList();
        }

        /// <summary>specific_cut_force_kcs.csv: material numbers | separated, then one Kc a feed</summary>
        public List<SpecificCutForceKcInfo> GetAllSpecificCutForceKcInfos(string loginKey)
        {
            Get(loginKey);
            return MasterRows("specific_cut_force_kcs.csv").Select(r => new SpecificCutForceKcInfo
            {
                WorkMaterialIds = r[0].Split('|').Select(int.Parse).ToList(),
                Kcs = r.Skip(1).Select(double.Parse).ToList(),
            }).ToList();
        }
    }
}
