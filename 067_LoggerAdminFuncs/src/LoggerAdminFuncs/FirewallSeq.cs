using Ralvero.Common.Data;
using NetFwTypeLib;
using System;
using System.Collections.Generic;
using System.Linq;

namespace LoggerAdminFuncs
{
    public static class FirewallSeq
    {
        #region 定数

        /// <summary>
        /// RDP送信設定キー
        /// </summary>
        const string RdpSendKey = "RdpSend";
        /// <summary>
        /// RDP受信設定キー
        /// </summary>
        const string RdpReceiveKey = "RdpReceive";
        /// <summary>
        /// https-tcp-Loggerキー
        /// </summary>
        const string HttpsTcpLogger = "HttpsTcpLogger";
        /// <summary>
        /// https-udp-Loggerキー
        /// </summary>
        const string HttpsUdpLogger = "HttpsUdpLogger";
        /// <summary>
        /// https-tcp-Viewerキー
        /// </summary>
        const string HttpsTcpViewer = "HttpsTcpViewer";
        /// <summary>
        /// https-udp-Viewerキー
        /// </summary>
        const string HttpsUdpViewer = "HttpsUdpViewer";

        #endregion

        public static void Set(string exePath, IEnumerable<string> setRules)
        {
            if (setRules.Contains(RdpSendKey))
            {
                AddRdpRule(false);
            }
            if (setRules.Contains(RdpReceiveKey))
            {
                AddRdpRule(true);
            }
            if (setRules.Contains(HttpsTcpLogger))
            {
                AddHttpsRule(exePath, true);
            }
            if (setRules.Contains(HttpsUdpLogger))
            {
                AddHttpsRule(exePath, false);
            }
            if (setRules.Contains(HttpsTcpViewer))
            {
                AddHttpsRule(exePath, true);
            }
            if (setRules.Contains(HttpsUdpViewer))
            {
                AddHttpsRule(exePath, false);
            }
        }

        static void AddRdpRule(bool isIn)
        {
            var policy = CreatePolicyObj();

            var rule = CreateRuleObj();
            rule.Enabled = true;
            rule.Action = NET_FW_ACTION_.NET_FW_ACTION_ALLOW;
            rule.Direction = isIn ? NET_FW_RULE_DIRECTION_.NET_FW_RULE_DIR_IN : NET_FW_RULE_DIRECTION_.NET_FW_RULE_DIR_OUT;
            rule.Protocol = 6; //TCP
            //FTP(20-21) Windowsファイル(445) RDP(3389) 
            //テレワーク時に必要 (送信は接続先のポート)
            if (isIn) rule.LocalPorts = "20-21,445,3389"; else rule.RemotePorts = "20-21,445,3389";
            rule.RemoteAddresses = "10.0.0.0-10.255.255.255,172.16.0.0-172.31.255.255,192.168.0.0-192.168.255.255";

            rule.Name = "KOM-MICS RDP,Windows Share,FTP (" + (isIn ? "IN" : "OUT") + ")";
            policy.Rules.Add(rule);

        }

        static INetFwRule2 CreateRuleObj() => (INetFwRule2)Activator.CreateInstance(WindowsComStandIns.ProgIdType.Get("HNetCfg.FWRule", false));

        static INetFwPolicy2 CreatePolicyObj() => (INetFwPolicy2)Activator.CreateInstance(WindowsComStandIns.ProgIdType.Get("HNetCfg.FwPolicy2", false));

        static void AddHttpsRule(string exePath, bool isTcp)
        {
            var policy = CreatePolicyObj();

            var rule = CreateRuleObj();
            rule.Enabled = true;
            rule.Action = NET_FW_ACTION_.NET_FW_ACTION_ALLOW;
            var isLogger = exePath.ToFile().Name.Contains("Logger");
            rule.Direction = NET_FW_RULE_DIRECTION_.NET_FW_RULE_DIR_OUT;
            rule.ApplicationName = exePath;
            rule.Protocol = isTcp ? 6 : 17;
            rule.RemotePorts = "80,443,20-21"; //HTTP:80 / HTTPS:443 / FTP:20-21
            rule.Name = $"KOM-MICS {(isLogger ? "Logger" : "Viewer")} HTTPS,HTTP,FTP (" + (isTcp ? "TCP" : "UDP") + ")";
            policy.Rules.Add(rule);
        }
    }
}
