using Ralvero.Common.Data;

namespace EvlaTix.KMLib.Configs
{
    /// <summary>
    /// The proxy the viewer's browser screens go through (the viewer's settings, section "Proxy"),
    /// handed to the plug-ins by SetProxyConfig.
    /// </summary>
    public class ProxyConfig : ConfigBase
    {
        public string Address { get; set; } = "";
        public int Port { get; set; }
        public string Id { get; set; } = "";
        public string Pass { get; set; } = "";

        /// <summary>A proxy is set</summary>
        public bool IsValid => !string.IsNullOrWhiteSpace(Address) && Port > 0;
        /// <summary>The proxy asks for a user and password</summary>
        public bool HasCredential => !string.IsNullOrEmpty(Id);

        private IniFlow<ProxyConfig> Flow
        {
            get
            {
                var flow = new IniFlow<ProxyConfig>(this);
                flow.Add(x => x.Address, "");
                flow.Add(x => x.Port, 0);
                flow.Add(x => x.Id, "");
                flow.Add(x => x.Pass, "");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
