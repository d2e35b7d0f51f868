// Stand-in for the server's welder abnormality detection (the welder andon, 035): the detection expressions of
// welder_abnormal_exps.csv, the welding robots' detection and andon settings of welder_abnormal_configs.csv (the andon's
// part rewritten by UpdateWelderAbnormalAndonConfigs) and the detection rows of welder_abnormal_det_data.csv, searched by
// machine and process end day. Only the machines the session's user sees are answered.
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using EvlaTix.KMLib.Enums;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetWelderAbnormalDetExpInfoList", ReplyAction = MainServiceNs.Ns + "/IMainService/GetWelderAbnormalDetExpInfoListResponse")]
        List<WelderAbnormalDetExpInfo> GetWelderAbnormalDetExpInfoList(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetWelderAbnormalPreDetConfigs", ReplyAction = MainServiceNs.Ns + "/IMainService/GetWelderAbnormalPreDetConfigsResponse")]
        List<WelderAbnormalPreDetConfig> GetWelderAbnormalPreDetConfigs(string loginKey, GetWelderAbnormalPreDetConfigsArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateWelderAbnormalAndonConfigs", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateWelderAbnormalAndonConfigsResponse")]
        void UpdateWelderAbnormalAndonConfigs(string loginKey, List<WelderAbnormalPreDetConfig> configs);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchWelderAbnormalDetData", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchWelderAbnormalDetDataResponse")]
        List<WelderAbnormalDetData> SearchWelderAbnormalDetData(string loginKey, SearchWelderAbnormalDetDataArgs args);
    }

    public partial class MainService
    {
        const string WelderConfigsFile = "welder_abnormal_configs.csv";

        /// <summary>A row of welder_abnormal_configs.csv: the detection settings, then each trend's caution and warning rule</summary>
        public class WelderAbnormalConfigRow
        {
            public string McId { get; set; } = "";
            public bool AbnormalDetEnabled { get; set; }
            public string AbnormalDetExpId { get; set; } = "";
            public double Lv1Coeff { get; set; }
            public double Lv2Coeff { get; set; }
            public double Lv3Coeff { get; set; }
            public int CurrentCautionCount { get; set; }
            public WelderAbnormalLvType CurrentCautionLv { get; set; }
            public int CurrentWarningCount { get; set; }
            public WelderAbnormalLvType CurrentWarningLv { get; set; }
            public int VoltCautionCount { get; set; }
            public WelderAbnormalLvType VoltCautionLv { get; set; }
            public int VoltWarningCount { get; set; }
            public WelderAbnormalLvType VoltWarningLv { get; set; }
            public int LoadCautionCount { get; set; }
            public WelderAbnormalLvType LoadCautionLv { get; set; }
            public int LoadWarningCount { get; set; }
            public WelderAbnormalLvType LoadWarningLv { get; set; }

            public WelderAbnormalPreDetConfig ToConfig()
            {
                var c = new WelderAbnormalPreDetConfig
                {
                    McId = McId, AbnormalDetEnabled = AbnormalDetEnabled, AbnormalDetExpId = AbnormalDetExpId,
                    Lv1Coeff = Lv1Coeff, Lv2Coeff = Lv2Coeff, Lv3Coeff = Lv3Coeff,
                };
                foreach (var (trend, cc, cl, wc, wl) in new[]
                {
                    (CutResultTrendType.WelderAbnormalLvCurrent, CurrentCautionCount, CurrentCautionLv, CurrentWarningCount, CurrentWarningLv),
                    (CutResultTrendType.WelderAbnormalLvVolt, VoltCautionCount, VoltCautionLv, VoltWarningCount, VoltWarningLv),
                    (CutResultTrendType.WelderAbnormalLvLoadCurrent, LoadCautionCount, LoadCautionLv, LoadWarningCount, LoadWarningLv),
                })
                {
                    (c.CautionCountDict[trend], c.CautionLvDict[trend], c.WarningCountDict[trend], c.WarningLvDict[trend]) = (cc, cl, wc, wl);
                }
                return c;
            }

            /// <summary>Takes the andon's rules of the config (the detection settings stay)</summary>
            public void SetAndon(WelderAbnormalPreDetConfig c)
            {
                (int, WelderAbnormalLvType, int, WelderAbnormalLvType) Rules(CutResultTrendType t) =>
                    (c.CautionCountDict[t], c.CautionLvDict[t], c.WarningCountDict[t], c.WarningLvDict[t]);
                (CurrentCautionCount, CurrentCautionLv, CurrentWarningCount, CurrentWarningLv) = Rules(CutResultTrendType.WelderAbnormalLvCurrent);
                (VoltCautionCount, VoltCautionLv, VoltWarningCount, VoltWarningLv) = Rules(CutResultTrendType.WelderAbnormalLvVolt);
                (LoadCautionCount, LoadCautionLv, LoadWarningCount, LoadWarningLv) = Rules(CutResultTrendType.WelderAbnormalLvLoadCurrent);
            }
        }

        HashSet<string> VisibleMcIds(string loginKey) => new HashSet<string>(Visible(Get(loginKey).User, false).Select(x => x.McId));

        public List<WelderAbnormalDetExpInfo> GetWelderAbnormalDetExpInfoList(string loginKey)
        {
            Get(loginKey);
            return ReadRecords<WelderAbnormalDetExpInfo>("welder_abnormal_exps.csv");
        }

        public List<WelderAbnormalPreDetConfig> GetWelderAbnormalPreDetConfigs(string loginKey, GetWelderAbnormalPreDetConfigsArgs args)
        {
            var mcIds = VisibleMcIds(loginKey);
            return ReadRecords<WelderAbnormalConfigRow>(WelderConfigsFile)
                .Where(x => mcIds.Contains(x.McId) && (args.McIds?.Contains(x.McId) ?? false)).Select(x => x.ToConfig()).ToList();
        }

        public void UpdateWelderAbnormalAndonConfigs(string loginKey, List<WelderAbnormalPreDetConfig> configs)
        {
            var mcIds = VisibleMcIds(loginKey);
            lock (Store)
            {
                var rows = ReadRecords<WelderAbnormalConfigRow>(WelderConfigsFile);
                foreach (var config in configs.Where(x => mcIds.Contains(x.McId)))
                {
                    var row = rows.FirstOrDefault(x => x.McId == config.McId);
                    if (row == null) rows.Add(row = new WelderAbnormalConfigRow { McId = config.McId });
                    row.SetAndon(config);
                }
                WriteRecords(WelderConfigsFile, rows);
            }
        }

        public List<WelderAbnormalDetData> SearchWelderAbnormalDetData(string loginKey, SearchWelderAbnormalDetDataArgs args)
        {
            if (!VisibleMcIds(loginKey).Contains(args.McId)) return new List<WelderAbnormalDetData>();
            return ReadRecords<WelderAbnormalDetData>("welder_abnormal_det_data.csv").Where(x => x.McId == args.McId
                && x.ProcessEndDate.Date >= args.StartDate.Date && x.ProcessEndDate.Date <= args.EndDate.Date).ToList();
        }
    }
}
