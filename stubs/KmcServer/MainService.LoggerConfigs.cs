// Stand-in for the server's copy of each machine's logger config (GetLoggerConfigWithLogin, SetLoggerConfig): the
// config file logger_configs/{McId}.ini of the data folder, given to a user who sees the machine; a set writes
// the file the logger (or the viewer) sends.
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.EdgeDevices;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetLoggerConfigWithLogin", ReplyAction = MainServiceNs.Ns + "/IMainService/GetLoggerConfigWithLoginResponse")]
        byte[] GetLoggerConfigWithLogin(string loginKey, GetLoggerConfigArgs configInfo);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SetLoggerConfig", ReplyAction = MainServiceNs.Ns + "/IMainService/SetLoggerConfigResponse")]
        void SetLoggerConfig(string loginKey, SetLoggerConfigArgs args);
    }

    public partial class MainService
    {
        private string LoggerConfigPath(string mcId) => Path.Combine(Store.Dir, "logger_configs", Path.GetFileName(mcId ?? "") + ".ini");

        private bool SeesMachine(string loginKey, string mcId) => Visible(Get(loginKey).User, false).Any(x => x.McId == mcId);

        public byte[] GetLoggerConfigWithLogin(string loginKey, GetLoggerConfigArgs configInfo)
        {
            var path = LoggerConfigPath(configInfo?.McId);
            if (!SeesMachine(loginKey, configInfo?.McId) || !File.Exists(path)) return new byte[0];
            return File.ReadAllBytes(path);
        }

        public void SetLoggerConfig(string loginKey, SetLoggerConfigArgs args)
        {
            if (!SeesMachine(loginKey, args?.McId)) return;
            Directory.CreateDirectory(Path.GetDirectoryName(LoggerConfigPath(args.McId)));
            File.WriteAllBytes(LoggerConfigPath(args.McId), args.ConfigBytes ?? new byte[0]);
        }
    }
}
