// Stand-in for the server's manual list (GetAppManuals): the rows of app_manuals.csv (menu id, program, page URL).
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAppManuals", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAppManualsResponse")]
        List<AppManual> GetAppManuals(string loginKey);
    }

    public partial class MainService
    {
        public List<AppManual> GetAppManuals(string loginKey)
        {
            Get(loginKey);
            return CsvRows(Path.Combine(Store.Dir, "app_manuals.csv"))
                .Select(r => new AppManual { MenuId = r[0], SoftwareName = r[1], ManualUrl = r[2] }).ToList();
        }
    }
}
