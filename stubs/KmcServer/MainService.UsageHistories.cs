// Stand-in for the server's viewer usage history (UpdateViewerUsageHistory): each item sent is added as a row of
// usage_histories.csv (user, form name, begin, end, seconds used, PC), under the session user.
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.AzureDb;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateViewerUsageHistory", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateViewerUsageHistoryResponse")]
        void UpdateViewerUsageHistory(string loginKey, List<ViewerUsageHistoryItem> items);
    }

    public partial class MainService
    {
        public const string UsageHistoriesFile = "usage_histories.csv";

        public void UpdateViewerUsageHistory(string loginKey, List<ViewerUsageHistoryItem> items)
        {
            var user = Get(loginKey).User.Id;
            lock (UsageHistoriesFile)
                File.AppendAllLines(Path.Combine(Store.Dir, UsageHistoriesFile), (items ?? new List<ViewerUsageHistoryItem>()).Select(x => string.Join(",",
                    user, x.FormName, x.BeginDate.ToString("o"), x.EndDate.ToString("o"), ((int)x.Span.TotalSeconds).ToString(), x.PcName)));
        }
    }
}
