// Stand-in for the server's maintenance detail data requests (RequestDetailDataForMainte): each request for one of
// the session user's machines is appended to detail_data_requests.csv (the real server hands it on to the machine's
// logger, which this stand-in has not).
using System;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/RequestDetailDataForMainte", ReplyAction = MainServiceNs.Ns + "/IMainService/RequestDetailDataForMainteResponse")]
        void RequestDetailDataForMainte(string loginKey, DetailDataForMaintenanceRequestData data);
    }

    public partial class MainService
    {
        public void RequestDetailDataForMainte(string loginKey, DetailDataForMaintenanceRequestData data)
        {
            var user = Get(loginKey).User;
            if (!Visible(user, false).Any(x => x.McId == data.TargetMcId))
                throw new FaultException("Unknown machine: " + data.TargetMcId);
            lock (Store)
                File.AppendAllText(Path.Combine(Store.Dir, "detail_data_requests.csv"), string.Join(",", DateTime.Now.ToString("s"), user.Id, data.TargetMcId,
                    string.Join(" ", data.TargetDataList), string.Join(" ", data.SendAddressList), data.DataSpan, data.RequestPersonalName, data.RequestPcName) + Environment.NewLine);
        }
    }
}
