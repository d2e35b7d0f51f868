using System.IO;
using System.Linq;
using Ralvero.Common.Data;

namespace Ralvero.Valvario.KMC
{
    /// <summary>
    /// Brings the network back while the server cannot be reached: each network named, one a line, in
    /// ReconnectNetworks.txt of the setting folder is switched off and on again.
    /// </summary>
    public class NetworkReconnecter
    {
        public const string FileName = "ReconnectNetworks.txt";

        bool Enable { get; set; }
        DirectoryInfo Dir { get; set; }

        public void SetSetting(bool enable, DirectoryInfo dir)
        {
            Enable = enable;
            Dir = dir;
        }

        public void Exec()
        {
            if (!Enable || Dir == null)
                return;
            var file = new FileInfo(Path.Combine(Dir.FullName, FileName));
            if (!file.Exists)
                return;
            foreach (var name in File.ReadAllLines(file.FullName).Select(x => x.Trim()).Where(x => x.Length > 0))
            {
                var ok = Netsh.SetNetworkEnable(name, false) & Netsh.SetNetworkEnable(name, true);
                Log.Add(nameof(NetworkReconnecter), name + " " + ok);
            }
        }
    }
}
