// Stand-in for the server's machine data files that the viewer's file cache reads (CompareAndReadFiles): the
// files under the data folder's files/ folder, by their server path "<Kind>/<mcId>/<yyyyMMdd>.csv" (the daily
// operation logs Operations/…, the EnOcean sensor readings SensorDatas/…) or "<mcId>/<yyyyMMdd>/…" (the object
// detection's files), for the machines the session's user sees. A file that is not there, or of a machine the user does not see, is answered as not existing.
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/CompareAndReadFiles", ReplyAction = MainServiceNs.Ns + "/IMainService/CompareAndReadFilesResponse")]
        List<ServerFileCompareAndReadData> CompareAndReadFiles(string loginKey, List<ClientFileInfo> fileInfos, bool isRedirect);
    }

    public partial class MainService
    {
        public List<ServerFileCompareAndReadData> CompareAndReadFiles(string loginKey, List<ClientFileInfo> fileInfos, bool isRedirect)
        {
            var mcIds = new HashSet<string>(Visible(Get(loginKey).User, false).Select(x => x.McId));
            var root = Path.GetFullPath(Path.Combine(Store.Dir, "files"));
            return fileInfos.Select(x =>
            {
                var parts = (x.Path ?? "").Replace('\\', '/').Split('/');
                var file = new FileInfo(Path.GetFullPath(Path.Combine(root, string.Join("/", parts))));
                // the machine stands second (<Kind>/<mcId>/…) or first (<mcId>/<yyyyMMdd>/…, the object detection's files)
                var mine = parts.Length > 1 && parts.Take(2).Any(mcIds.Contains);
                if (mine) MakeObjectDetectionFile(parts, root);
                var exists = mine && file.FullName.StartsWith(root + Path.DirectorySeparatorChar) && file.Exists;
                return new ServerFileCompareAndReadData
                {
                    Path = x.Path,
                    IsMatch = false,
                    Info = new ServerFileInfo { Path = x.Path, Exists = exists, Length = exists ? file.Length : 0, LastWriteTime = exists ? file.LastWriteTime : default },
                    Values = exists ? File.ReadAllBytes(file.FullName) : new byte[0],
                };
            }).ToList();
        }
    }
}
