// Stand-in for the server's machine indicators (AddMcIndicatorInfo, UpdateMcIndicatorInfo, DeleteMcIndicatorInfo): the
// rows of mc_indicator_infos.csv, each indicator's detail settings (its ConfigBinary, several lines) in
// mc_indicator_configs/<Id>.ini; a row is changed only for a machine the session's user sees. An update or delete of a
// row changed since the client read it (UpdateDate) is refused as Edited unless forced; of a missing row, NoExists.
using System;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AddMcIndicatorInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/AddMcIndicatorInfoResponse")]
        void AddMcIndicatorInfo(string loginKey, McIndicatorInfo indicatorInfo);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateMcIndicatorInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateMcIndicatorInfoResponse")]
        UpdateMcIndicatorInfoResult UpdateMcIndicatorInfo(string loginKey, UpdateMcIndicatorInfoArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteMcIndicatorInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteMcIndicatorInfoResponse")]
        DeleteMcIndicatorInfoResult DeleteMcIndicatorInfo(string loginKey, DeleteMcIndicatorInfoArgs args);
    }

    public partial class MainService
    {
        const string McIndicatorInfosFile = "mc_indicator_infos.csv";

        string McIndicatorConfigPath(string id) => Path.Combine(Store.Dir, "mc_indicator_configs", id + ".ini");

        /// <summary>The row with its detail settings</summary>
        McIndicatorInfo WithConfig(McIndicatorInfo info)
        {
            var path = McIndicatorConfigPath(info.Id);
            info.ConfigBinary = File.Exists(path) ? File.ReadAllText(path) : "";
            return info;
        }

        void WriteMcIndicatorInfo(string loginKey, McIndicatorInfo info)
        {
            if (!Visible(Get(loginKey).User, false).Any(x => x.McId == info.McId))
                throw new FaultException("No such machine: " + info.McId);
            WriteRecord(McIndicatorInfosFile, info, x => x.McId + "/" + x.Id);
            Directory.CreateDirectory(Path.GetDirectoryName(McIndicatorConfigPath(info.Id)));
            File.WriteAllText(McIndicatorConfigPath(info.Id), info.ConfigBinary ?? "");
        }

        McIndicatorInfo StoredMcIndicatorInfo(string loginKey, string id) =>
            SearchMcIndicatorInfos(loginKey, new GalleVio.AzureDb.SearchConditions.McIndicatorInfoSearchCondition { McIdEmptyIsAllMc = true })
                .FirstOrDefault(x => x.Id == id);

        /// <summary>The file keeps whole seconds: a date read back equals the one sent to that second</summary>
        static bool SameUpdateDate(DateTime a, DateTime b) => a.AddTicks(-(a.Ticks % TimeSpan.TicksPerSecond)) == b.AddTicks(-(b.Ticks % TimeSpan.TicksPerSecond));

        public void AddMcIndicatorInfo(string loginKey, McIndicatorInfo indicatorInfo)
        {
            lock (McIndicatorInfosFile)
                WriteMcIndicatorInfo(loginKey, indicatorInfo);
        }

        public UpdateMcIndicatorInfoResult UpdateMcIndicatorInfo(string loginKey, UpdateMcIndicatorInfoArgs args)
        {
            lock (McIndicatorInfosFile)
            {
                var info = args.TargetIndicatorInfo;
                var stored = StoredMcIndicatorInfo(loginKey, info.Id);
                if (stored == null)
                    return new UpdateMcIndicatorInfoResult { Err = UpdateMcIndicatorInfoErr.NoExists };
                if (!args.IsForced && !SameUpdateDate(stored.UpdateDate, info.UpdateDate))
                    return new UpdateMcIndicatorInfoResult { Err = UpdateMcIndicatorInfoErr.Edited, DbLatestInfo = stored };
                info.UpdateDate = DateTime.Now;
                WriteMcIndicatorInfo(loginKey, info);
                return new UpdateMcIndicatorInfoResult { Err = UpdateMcIndicatorInfoErr.None, DbLatestInfo = StoredMcIndicatorInfo(loginKey, info.Id) };
            }
        }

        public DeleteMcIndicatorInfoResult DeleteMcIndicatorInfo(string loginKey, DeleteMcIndicatorInfoArgs args)
        {
            lock (McIndicatorInfosFile)
            {
                var stored = StoredMcIndicatorInfo(loginKey, args.TargetIndicatorId);
                if (stored == null)
                    return new DeleteMcIndicatorInfoResult { Err = DeleteMcIndicatorInfoErr.NoExists };
                if (!args.IsForced && !SameUpdateDate(stored.UpdateDate, args.TargetUpdateTime))
                    return new DeleteMcIndicatorInfoResult { Err = DeleteMcIndicatorInfoErr.Edited, DbLatestInfo = stored };
                WriteRecords(McIndicatorInfosFile, ReadRecords<McIndicatorInfo>(McIndicatorInfosFile).Where(x => x.McId != stored.McId || x.Id != stored.Id));
                File.Delete(McIndicatorConfigPath(stored.Id));
                return new DeleteMcIndicatorInfoResult { Err = DeleteMcIndicatorInfoErr.None };
            }
        }
    }
}
