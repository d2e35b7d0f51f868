using Ralvero.Common.Data;
using Microsoft.Win32;
using Microsoft.Win32.SafeHandles;
using System.Diagnostics;
using System.ServiceProcess;

namespace LoggerAdminFuncs
{
    /// <summary>
    /// ココログ371529 位置情報を使用するアプリケーションの機能を有効にする
    /// </summary>
    static class LfsvcMng
    {
        /// <summary>
        /// ココログ371529 位置情報を使用するアプリケーションの機能を有効にする
        /// </summary>
        public static void Enable()
        {
            Skin.Log(Current.Method, "", () =>
            {
                Skin.ExceptionLog(() =>
                {
                    using (var lfsvc = new ServiceController("lfsvc"))
                    {
                        if (lfsvc.Status == ServiceControllerStatus.Stopped)
                        {
                            var oldMode = Registry.GetValue(@"HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\lfsvc", "Start", 0).ToString().ToInt();
                            Program.AddLog(Current.Method, $"lfsvc StartMode {oldMode}->2");
                            using var lfsvcStart = new Process();
                            lfsvcStart.StartInfo.FileName = "sc.exe";
                            lfsvcStart.StartInfo.Arguments = "config lfsvc start= auto";
                            lfsvcStart.StartInfo.CreateNoWindow = false;
                            lfsvcStart.StartInfo.SetAdministrator(true);
                            lfsvcStart.Start();
                            lfsvcStart.WaitForExit();
                            Program.AddLog(Current.Method, "lfsvc Start");
                            lfsvc.Start();
                            lfsvc.WaitForStatus(ServiceControllerStatus.Running, 1.Minute());

                        }
                    }
                });

                Skin.ExceptionLog(() =>
                {
                    var value = Registry.GetValue(@"HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\lfsvc\Service\Configuration", "Status", 0);
                    var configurationStatus = value?.ToString().ToInt();
                    Program.AddLog(Current.Method, $"configurationStatus {configurationStatus}->1");
                    Registry.SetValue(@"HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\lfsvc\Service\Configuration", "Status", 1);
                });

                Skin.ExceptionLog(() =>
                {
                    var cuConsent = Registry.GetValue(@"HKEY_CURRENT_USER\SOFTWARE\Microsoft\Windows\CurrentVersion\CapabilityAccessManager\ConsentStore\location", "Value", "")?.ToString();
                    Program.AddLog(Current.Method, $"cuConsent {cuConsent}->Allow");
                    Registry.SetValue(@"HKEY_CURRENT_USER\SOFTWARE\Microsoft\Windows\CurrentVersion\CapabilityAccessManager\ConsentStore\location", "Value", "Allow");
                });

                Skin.ExceptionLog(() =>
                {
                    using var lmKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64);
                    using var consentKey = lmKey.OpenSubKey(@"SOFTWARE\Microsoft\Windows\CurrentVersion\CapabilityAccessManager\ConsentStore\location", true);
                    var lmConsent = consentKey?.GetValue("Value", "")?.ToString();
                    Program.AddLog(Current.Method, $"lmConsent {lmConsent}->Allow");
                    consentKey?.SetValue("Value", "Allow");
                });
            });
        }
    }
}
