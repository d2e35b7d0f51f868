// Stand-in for the server's abnormal chip-fragmentation settings (Search/Update/DeleteAbnormalChipFragPrgInfoDbs): the rows of
// abnormal_chip_frag_prgs.csv (the high-speed sampling and program settings in HighSamplingConfigByte and ChipFlagConfigByte,
// as base64) on the machines the session user sees; an update stores each row sent in place of the one with its Id, with
// its machine's names. UpdateHighSpeedSamplingSettings stores high-speed sampling settings the same way.
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchAbnormalChipFragPrgInfoDbs", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchAbnormalChipFragPrgInfoDbsResponse")]
        List<AbnormalChipFragPrgInfo> SearchAbnormalChipFragPrgInfoDbs(string loginKey, SearchAbnormalChipFragArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateAbnormalChipFragPrgInfoDbs", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateAbnormalChipFragPrgInfoDbsResponse")]
        void UpdateAbnormalChipFragPrgInfoDbs(string loginKey, UpdateAbnormalChipFragArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteAbnormalChipFragPrgInfoDbs", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteAbnormalChipFragPrgInfoDbsResponse")]
        void DeleteAbnormalChipFragPrgInfoDbs(string loginKey, DeleteAbnormalChipFragArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateHighSpeedSamplingSettings", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateHighSpeedSamplingSettingsResponse")]
        void UpdateHighSpeedSamplingSettings(string loginKey, UpdateHighSamplingSettingArgs args);
    }

    public partial class MainService
    {
        const string AbnormalChipFragPrgsFile = "abnormal_chip_frag_prgs.csv";

        /// <summary>The settings of the machines asked for that the user sees</summary>
        public List<AbnormalChipFragPrgInfo> SearchAbnormalChipFragPrgInfoDbs(string loginKey, SearchAbnormalChipFragArgs args)
        {
            var mcIds = Visible(Get(loginKey).User, false).Select(x => x.McId).Where(args.McIds.Contains).ToList();
            return ReadRecords<AbnormalChipFragPrgInfo>(AbnormalChipFragPrgsFile).Where(x => mcIds.Contains(x.McId)).ToList();
        }

        public void UpdateAbnormalChipFragPrgInfoDbs(string loginKey, UpdateAbnormalChipFragArgs args) =>
            StoreRecords(loginKey, args.Infos, x => x.McId, AbnormalChipFragPrgsFile, x => x.Id);

        public void DeleteAbnormalChipFragPrgInfoDbs(string loginKey, DeleteAbnormalChipFragArgs args)
        {
            var mcIds = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList();
            lock (Store)
                WriteRecords(AbnormalChipFragPrgsFile, ReadRecords<AbnormalChipFragPrgInfo>(AbnormalChipFragPrgsFile)
                    .Where(x => !(args.InfoIds.Contains(x.Id) && mcIds.Contains(x.McId))));
        }

        public void UpdateHighSpeedSamplingSettings(string loginKey, UpdateHighSamplingSettingArgs args) =>
            StoreRecords(loginKey, args.HighSpeedSamplingSettings, x => x.McId, HighSpeedSamplingSettingsFile, x => x.Id);

        /// <summary>Writes each record on a machine the user sees in place of the one with its key, with its machine's names</summary>
        void StoreRecords<T>(string loginKey, IEnumerable<T> records, System.Func<T, string> mcId, string file, System.Func<T, string> key) where T : new()
        {
            var machines = Visible(Get(loginKey).User, false).ToDictionary(x => x.McId);
            foreach (var record in records)
            {
                if (!machines.TryGetValue(mcId(record), out var mc))
                    throw new FaultException("No machine " + mcId(record));
                FillMachine(record, mc);
                WriteRecord(file, record, key);
            }
        }
    }
}
