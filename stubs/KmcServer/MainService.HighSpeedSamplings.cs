// Stand-in for the server's high-speed sampling settings (SearchHighSpeedSamplingSettings): the rows of
// high_speed_sampling_settings.csv on the machines the session user sees.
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
    }
}
