// Stand-in for the server's tool lives (GetToolLifeList, GetToolLifeResetList, ToolLifeResetRequest): the tools of the
// asked machines from tool_lives.csv; a reset request (a restart or a life-value setting from the viewer) is kept in
// tool_life_resets.csv until the machine's logger completes it (ToolLifeResetComplete, which no stand-in logger calls).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolLifeList", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolLifeListResponse")]
        List<ToolLife> GetToolLifeList(string loginKey, List<string> mcIds);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolLifeResetList", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolLifeResetListResponse")]
        List<ToolLifeResetInfo> GetToolLifeResetList(string loginKey, List<string> mcIds);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/ToolLifeResetRequest", ReplyAction = MainServiceNs.Ns + "/IMainService/ToolLifeResetRequestResponse")]
        void ToolLifeResetRequest(string loginKey, List<ToolLifeResetInfo> infos);
    }

    public partial class MainService
    {
        const string ToolLivesFile = "tool_lives.csv";
        const string ToolLifeResetsFile = "tool_life_resets.csv";

        public List<ToolLife> GetToolLifeList(string loginKey, List<string> mcIds)
        {
            Get(loginKey);
            return ToolLifeRows(ToolLivesFile).Where(r => mcIds.Contains(r[0])).Select(r => new ToolLife
            {
                McId = r[0], PathNo = int.Parse(r[1]), ToolNo = r[2], ToolName = r[3], ToolDia = Num(r[4]), ToolIsH = bool.Parse(r[5]),
                ToolLifeTypeInt = int.Parse(r[6]), ToolLifeConfigValue = Num(r[7]), ToolLifeValue = Num(r[8]),
                LifePercent = Num(r[7]) <= 0 ? 0 : 100 * (1 - Num(r[8]) / Num(r[7])), ToolLifeNotSet = Num(r[7]) <= 0, ToolAutoManage = bool.Parse(r[9]),
            }).ToList();
        }

        public List<ToolLifeResetInfo> GetToolLifeResetList(string loginKey, List<string> mcIds)
        {
            Get(loginKey);
            lock (ToolLifeResetsFile)
                return ToolLifeRows(ToolLifeResetsFile).Where(r => mcIds.Contains(r[1])).Select(r => new ToolLifeResetInfo
                {
                    GuId = r[0], McId = r[1], PathNo = int.Parse(r[2]), ToolNo = r[3], ResetType = int.Parse(r[4]), ResetUserName = r[5],
                    ResetTime = DateTime.ParseExact(r[6], "yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture),
                }).ToList();
        }

        public void ToolLifeResetRequest(string loginKey, List<ToolLifeResetInfo> infos)
        {
            Get(loginKey);
            lock (ToolLifeResetsFile)
                File.AppendAllLines(Path.Combine(Store.Dir, ToolLifeResetsFile), infos.Select(x => string.Join(",", Guid.NewGuid().ToString("N"), x.McId, x.PathNo, x.ToolNo,
                    x.ResetType, x.ResetUserName, x.ResetTime.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture))));
        }

        static double Num(string s) => double.Parse(s, CultureInfo.InvariantCulture);

        List<string[]> ToolLifeRows(string file)
        {
            var path = Path.Combine(Store.Dir, file);
            if (!File.Exists(path)) return new List<string[]>();
            return File.ReadAllLines(path).Where(x => x.Trim().Length > 0 && !x.TrimStart().StartsWith("#"))
                .Select(x => x.Split(',').Select(c => c.Trim()).ToArray()).ToList();
        }
    }
}
