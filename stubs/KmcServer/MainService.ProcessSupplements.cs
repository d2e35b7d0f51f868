// Stand-in for the server's folder listing (SearchFileInfos): the files of a folder under the data folder's files/
// (a process's supplement files: "<mcId>/<yyyyMMdd>/Cut_<yyyyMMdd>_<HHmmss>/Supplement/…", as the logger attaches
// them), of a machine the session's user sees; read through CompareAndReadFiles. Paths are answered with "/".
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchFileInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchFileInfosResponse")]
        List<ServerFileInfo> SearchFileInfos(string loginKey, string path, bool isRedirect, bool recursive);
    }

    public partial class MainService
    {
        public List<ServerFileInfo> SearchFileInfos(string loginKey, string path, bool isRedirect, bool recursive)
        {
            var mcIds = new HashSet<string>(Visible(Get(loginKey).User, false).Select(x => x.McId));
            var root = Path.GetFullPath(Path.Combine(Store.Dir, "files"));
            var parts = (path ?? "").Replace('\\', '/').Split(new[] { '/' }, System.StringSplitOptions.RemoveEmptyEntries);
            var dir = new DirectoryInfo(Path.GetFullPath(Path.Combine(root, string.Join("/", parts))));
            if (parts.Length < 2 || !parts.Take(2).Any(mcIds.Contains) || !dir.FullName.StartsWith(root + Path.DirectorySeparatorChar) || !dir.Exists)
                return new List<ServerFileInfo>();
            return dir.GetFiles("*", recursive ? SearchOption.AllDirectories : SearchOption.TopDirectoryOnly)
                .Select(f => new ServerFileInfo
                {
                    Path = f.FullName.Substring(root.Length + 1).Replace(Path.DirectorySeparatorChar, '/'),
                    Exists = true,
                    Length = f.Length,
                    LastWriteTime = f.LastWriteTime,
                })
                .ToList();
        }
    }
}
