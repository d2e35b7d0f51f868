// Stand-in for the server's part number list of the neck process search (GetPartsNumList2): the rows of parts_nums.csv
// registered by users of the session user's company since the given date.
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetPartsNumList2", ReplyAction = MainServiceNs.Ns + "/IMainService/GetPartsNumList2Response")]
        List<PartsNums> GetPartsNumList2(string loginKey, DateTime beginDate);
    }

    public partial class MainService
    {
        public List<PartsNums> GetPartsNumList2(string loginKey, DateTime beginDate)
        {
            var company = Get(loginKey).User.Company;
            return ReadRecords<PartsNums>("parts_nums.csv").Where(x => CompanyOf(x.UserName) == company && x.UpdateDate >= beginDate).ToList();
        }
    }
}
