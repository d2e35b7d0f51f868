using System;
using System.Configuration;
using System.Linq;
using System.ServiceModel.Configuration;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.Configs
{
    /// <summary>The server the viewer logs in to</summary>
    public enum ServerTarget
    {
        /// <summary>The factory's own server (DefaultInUrl)</summary>
        Manufacturing,
        /// <summary>The public server (DefaultOutUrl)</summary>
        Release,
    }

    /// <summary>
    /// The server addresses of the two targets (settings section App). Unset, both are the address of
    /// the MainService_EndPoint endpoint of the exe's config, less the service's path.
    /// </summary>
    public class WebApiConfig : ConfigBase
    {
        const string ServicePath = "/Ralvero.Valvario.KMS.MainService.svc";

        public string DefaultInUrl { get; set; } = "";
        public string DefaultOutUrl { get; set; } = "";

        /// <summary>A developer's debug run logs in to the public server only</summary>
        public static bool TargetIsOutOnly(bool developerDebug) => developerDebug;

        /// <summary>The address of the endpoint MainService_EndPoint in the exe's config, "" when none</summary>
        public static string EndPointUrl()
        {
            var client = ConfigurationManager.GetSection("system.serviceModel/client") as ClientSection;
            var address = client?.Endpoints.Cast<ChannelEndpointElement>().FirstOrDefault(x => x.Name == "MainService_EndPoint")?.Address?.ToString() ?? "";
            return address.EndsWith(ServicePath, StringComparison.OrdinalIgnoreCase) ? address.Substring(0, address.Length - ServicePath.Length) : address;
        }

        public string GetUrl(ServerTarget target) => target == ServerTarget.Release ? DefaultOutUrl : DefaultInUrl;

        public void SetUrl(ServerTarget target, string url)
        {
            if (target == ServerTarget.Release) DefaultOutUrl = url;
            else DefaultInUrl = url;
        }

        /// <summary>Fills an unset address from the exe's config; a developer's debug run keeps only the public one</summary>
        public void ValidateTarget(bool developerDebug)
        {
            if (string.IsNullOrWhiteSpace(DefaultInUrl)) DefaultInUrl = EndPointUrl();
            if (string.IsNullOrWhiteSpace(DefaultOutUrl)) DefaultOutUrl = EndPointUrl();
            if (TargetIsOutOnly(developerDebug)) DefaultInUrl = DefaultOutUrl;
        }

        private IniFlow<WebApiConfig> Flow
        {
            get
            {
                var ret = new IniFlow<WebApiConfig>(this);
                ret.Add(x => x.DefaultInUrl, "");
                ret.Add(x => x.DefaultOutUrl, "");
                return ret;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
