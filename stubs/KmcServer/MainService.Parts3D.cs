// Stand-in for the server's 3D model files: a machine's model (machine_3d_data.csv names it; the file lies in the
// data folder's machine3d/ folder), for the machines the session's user sees.
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DownloadMachine3DFile", ReplyAction = MainServiceNs.Ns + "/IMainService/DownloadMachine3DFileResponse")]
        ServerFileReadData2 DownloadMachine3DFile(string loginKey, Machine3DData data);
    }

    public partial class MainService
    {
        /// <summary>The file of a model a file of the data folder holds; Info.Exists is false when it is missing.</summary>
        ServerFileReadData2 ReadDataFile(string folder, string fileName)
        {
            var path = Path.Combine(Store.Dir, folder, Path.GetFileName(fileName ?? ""));
            var data = new ServerFileReadData2 { Path = fileName ?? "" };
            data.Info.Path = data.Path;
            data.Info.Exists = fileName != "" && File.Exists(path);
            if (data.Info.Exists)
            {
                data.Values = File.ReadAllBytes(path);
                data.Info.Length = data.Values.Length;
                data.Info.LastWriteTime = File.GetLastWriteTime(path);
            }
            return data;
        }

        /// <summary>The model file of a machine the user sees, as machine_3d_data.csv names it for that machine.</summary>
        public ServerFileReadData2 DownloadMachine3DFile(string loginKey, Machine3DData data)
        {
            var row = ReadMachine3DDatas(loginKey, new List<string> { data?.McId }).FirstOrDefault(x => x.FileName == data.FileName);
            return ReadDataFile("machine3d", row?.FileName ?? "");
        }
    }
}
