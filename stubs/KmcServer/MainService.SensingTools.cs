// Stand-in for the server's sensing-tool settings (Search/Update/DeleteSensingToolSettings): the rows of
// sensing_tool_settings.csv (the detail in DetailsByte, as base64) on the machines the session user sees;
// an update stores each row sent in place of the one with its Id, with its machine's names and the time.
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchSensingToolSettings", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchSensingToolSettingsResponse")]
        List<SensingToolSetting> SearchSensingToolSettings(string loginKey, SearchSensingToolSettingArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateSensingToolSettings", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateSensingToolSettingsResponse")]
        void UpdateSensingToolSettings(string loginKey, UpdateSensingToolSettingArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteSensingToolSettings", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteSensingToolSettingsResponse")]
        void DeleteSensingToolSettings(string loginKey, DeleteSensingToolSettingArgs args);
    }

    public partial class MainService
    {
        const string SensingToolSettingsFile = "sensing_tool_settings.csv";

        /// <summary>The settings of the machines asked for that the user sees</summary>
        public List<SensingToolSetting> SearchSensingToolSettings(string loginKey, SearchSensingToolSettingArgs args)
        {
            var mcIds = Visible(Get(loginKey).User, false).Select(x => x.McId).Where(args.McIds.Contains).ToList();
            return ReadRecords<SensingToolSetting>(SensingToolSettingsFile).Where(x => mcIds.Contains(x.McId)).ToList();
        }

        public void UpdateSensingToolSettings(string loginKey, UpdateSensingToolSettingArgs args)
        {
            var machines = Visible(Get(loginKey).User, false).ToDictionary(x => x.McId);
            foreach (var setting in args.Settings)
            {
                if (!machines.TryGetValue(setting.McId, out var mc))
                    throw new FaultException("No machine " + setting.McId);
                setting.Country = setting.Company = setting.Factory = setting.Building = setting.LineName = setting.EquipmentName = "";
                FillMachine(setting, mc);
                setting.UpdateTime = DateTime.Now;
                WriteRecord(SensingToolSettingsFile, setting, x => x.Id);
            }
        }

        public void DeleteSensingToolSettings(string loginKey, DeleteSensingToolSettingArgs args)
        {
            var mcIds = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList();
            lock (Store)
                WriteRecords(SensingToolSettingsFile, ReadRecords<SensingToolSetting>(SensingToolSettingsFile)
                    .Where(x => !(args.SettingIds.Contains(x.Id) && mcIds.Contains(x.McId))));
        }
    }
}
