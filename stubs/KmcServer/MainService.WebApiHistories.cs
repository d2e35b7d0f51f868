// Stand-in for the server's Web API history (UpdateWebApiHistory): each call sent is added as a row of
// web_api_histories.csv (user, app, method, caption, machines, success, begin, screen).
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.AzureDb;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateWebApiHistory", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateWebApiHistoryResponse")]
        void UpdateWebApiHistory(string loginKey, List<WebApiHistoryItem> items);
    }

    public partial class MainService
    {
        public const string WebApiHistoriesFile = "web_api_histories.csv";

        public void UpdateWebApiHistory(string loginKey, List<WebApiHistoryItem> items)
        {
            var user = Get(loginKey).User.Id;
            lock (WebApiHistoriesFile)
                File.AppendAllLines(Path.Combine(Store.Dir, WebApiHistoriesFile), (items ?? new List<WebApiHistoryItem>()).Select(x => string.Join(",",
                    user, x.AppName, x.MethodName, x.DisplayName, x.McIdsStr.Replace(",", " "), x.IsSuccess.ToString(), x.BeginDate.ToString("o"), x.ActiveFormName)));
        }
    }
}
