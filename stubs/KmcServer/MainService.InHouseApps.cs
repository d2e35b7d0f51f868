// Stand-in for the server's in-house app list (GetInHouseAppInfos, UpdateInHouseAppInfos): the apps of
// inhouse_apps.tsv (tab-separated: Id, DisplayOrder, AppNameJp, AppNameEn, SummaryJp, SummaryEn, Url, icon as
// base-64 PNG) in display order; an update replaces the list, giving an app without an id a new one.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetInHouseAppInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetInHouseAppInfosResponse")]
        List<InHouseAppInfo> GetInHouseAppInfos(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateInHouseAppInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateInHouseAppInfosResponse")]
        void UpdateInHouseAppInfos(string loginKey, List<InHouseAppInfo> newItemsList);
    }

    public partial class MainService
    {
        string InHouseAppsPath => Path.Combine(Store.Dir, "inhouse_apps.tsv");

        public List<InHouseAppInfo> GetInHouseAppInfos(string loginKey)
        {
            Get(loginKey);
            lock (Store)
            {
                if (!File.Exists(InHouseAppsPath)) return new List<InHouseAppInfo>();
                return File.ReadAllLines(InHouseAppsPath)
                    .Where(x => x.Trim().Length > 0 && !x.StartsWith("#"))
                    .Select(x => x.Split('\t'))
                    .Select(r => new InHouseAppInfo
                    {
                        Id = r[0],
                        DisplayOrder = int.Parse(r[1]),
                        AppNameJp = r[2],
                        AppNameEn = r[3],
                        SummaryJp = r[4],
                        SummaryEn = r[5],
                        Url = r[6],
                        ImageData = r.Length > 7 ? r[7] : "",
                    })
                    .OrderBy(x => x.DisplayOrder)
                    .ToList();
            }
        }

        public void UpdateInHouseAppInfos(string loginKey, List<InHouseAppInfo> newItemsList)
        {
            Get(loginKey);
            var lines = (newItemsList ?? new List<InHouseAppInfo>()).Select(x => string.Join("\t",
                x.Id == "" ? Guid.NewGuid().ToString("N") : x.Id, x.DisplayOrder, Field(x.AppNameJp), Field(x.AppNameEn),
                Field(x.SummaryJp), Field(x.SummaryEn), Field(x.Url), x.ImageData ?? ""));
            lock (Store)
                File.WriteAllLines(InHouseAppsPath, new[] { "#Id\tDisplayOrder\tAppNameJp\tAppNameEn\tSummaryJp\tSummaryEn\tUrl\tImage" }.Concat(lines));
        }

        /// <summary>A text kept on one line of one column</summary>
        static string Field(string text) => (text ?? "").Replace('\t', ' ').Replace("\r", "").Replace('\n', ' ');
    }
}
