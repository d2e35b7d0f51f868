// Stand-in for the Windows Firewall COM objects (ProgIds HNetCfg.FwPolicy2 and HNetCfg.FWRule),
// which Mono cannot create. Compiled into LoggerAdminFuncs (part 067), since the embedded
// NetFwTypeLib interfaces it implements cannot cross an assembly boundary.
// The policy keeps its rules, one tab-separated line each, in firewall-rules.tsv in the stand-in
// folder (StandInFolder.cs): Name, Direction, Action, Protocol, LocalPorts, RemotePorts,
// RemoteAddresses, ApplicationName, Enabled. Adding a rule appends it, as the firewall adds one more rule of the
// same name.
using System;
using System.Collections;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using NetFwTypeLib;

namespace WindowsComStandIns {
    /// <summary>
    /// Type.GetTypeFromProgID for the stand-ins: Mono has no COM registry, so the ProgId names the
    /// class of this assembly that carries it.
    /// </summary>
    static class ProgIdType {
        internal static Type Get(string progId, bool throwOnError) =>
            typeof(ProgIdType).Assembly.GetTypes().FirstOrDefault(t => t.GetCustomAttribute<ProgIdAttribute>()?.Value == progId)
            ?? (throwOnError ? throw new COMException("No class has the ProgId " + progId) : (Type)null);
    }

    [ProgId("HNetCfg.FWRule")]
    public class FirewallRuleStandIn : INetFwRule2 {
        public string Name { get; set; }
        public string ApplicationName { get; set; }
        public int Protocol { get; set; }
        public string LocalPorts { get; set; }
        public string RemotePorts { get; set; }
        public string RemoteAddresses { get; set; }
        public NET_FW_RULE_DIRECTION_ Direction { get; set; }
        public bool Enabled { get; set; }
        public NET_FW_ACTION_ Action { get; set; }
    }

    [ProgId("HNetCfg.FwPolicy2")]
    public class FirewallPolicyStandIn : INetFwPolicy2 {
        public INetFwRules Rules { get; } = new FirewallRulesStandIn();
    }

    class FirewallRulesStandIn : INetFwRules {
        static string FilePath => Path.Combine(StandInFolder.Path, "firewall-rules.tsv");

        public void Add(INetFwRule rule) =>
            File.AppendAllLines(FilePath, new[] { string.Join("\t", rule.Name, rule.Direction, rule.Action, rule.Protocol,
                rule.LocalPorts, rule.RemotePorts, rule.RemoteAddresses, rule.ApplicationName, rule.Enabled) });

        public IEnumerator GetEnumerator() =>
            (File.Exists(FilePath) ? File.ReadAllLines(FilePath) : new string[0]).Select(line => line.Split('\t')).Select(x => new FirewallRuleStandIn {
                Name = x[0],
                Direction = (NET_FW_RULE_DIRECTION_)Enum.Parse(typeof(NET_FW_RULE_DIRECTION_), x[1]),
                Action = (NET_FW_ACTION_)Enum.Parse(typeof(NET_FW_ACTION_), x[2]),
                Protocol = int.Parse(x[3]),
                LocalPorts = x[4],
                RemotePorts = x[5],
                RemoteAddresses = x[6],
                ApplicationName = x[7],
                Enabled = bool.Parse(x[8]),
            }).GetEnumerator();
    }
}
