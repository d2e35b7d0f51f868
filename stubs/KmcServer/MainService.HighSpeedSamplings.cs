// Stand-in for the server's high-speed sampling settings (Search/UpdateHighSpeedSamplingSettings): the rows of
// high_speed_sampling_settings.csv on the machines the session user sees; an update stores each row sent in
// place of the one with its Id, with its machine's names and the time.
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
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchHighSpeedSamplingSettings", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchHighSpeedSamplingSettingsResponse")]
        List<HighSpeedSamplingSetting> SearchHighSpeedSamplingSettings(string loginKey, SearchHighSpeedSamplingSettingArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateHighSpeedSamplingSettings", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateHighSpeedSamplingSettingsResponse")]
        void UpdateHighSpeedSamplingSettings(string loginKey, UpdateHighSamplingSettingArgs args);
    }

    public partial class MainService
    {
        const string HighSpeedSamplingSettingsFile = "high_speed_sampling_settings.csv";

        /// <summary>The settings of the machines asked for that the user sees</summary>
        public List<HighSpeedSamplingSetting> SearchHighSpeedSamplingSettings(string loginKey, SearchHighSpeedSamplingSettingArgs args)
        {
            var mcIds = Visible(Get(loginKey).User, false).Select(x => x.McId).Where(args.McIds.Contains).ToList();
            return ReadRecords<HighSpeedSamplingSetting>(HighSpeedSamplingSettingsFile).Where(x => mcIds.Contains(x.McId)).ToList();
        }

        public void UpdateHighSpeedSamplingSettings(string loginKey, UpdateHighSamplingSettingArgs args)
        {
            var machines = Visible(Get(loginKey).User, false).ToDictionary(x => x.McId);
            foreach (var setting in args.Settings)
            {
                if (!machines.TryGetValue(setting.McId, out var mc))
                    throw new FaultException("No machine " + setting.McId);
                setting.Country = setting.Company = setting.Factory = setting.Building = setting.LineName = setting.EquipmentName = "";
                FillMachine(setting, mc);
                setting.UpdateTime = DateTime.Now;
                WriteRecord(HighSpeedSamplingSettingsFile, setting, x => x.Id);
            }
        }
    }
}
