/*
 * Runs netsh.exe to connect WLAN or mobile-broadband profiles, list those profiles, toggle
 * interfaces, enable firewall discovery rules and manage a port-80 URL reservation. Every command
 * goes through Exec, which starts netsh, captures its standard output and packs a success flag
 * with that output. The public methods build argument strings with Arg-sanitised names and either
 * return only the flag or parse the output. The profile readers parse text only when the command
 * succeeded, and otherwise return an empty list with a false flag.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net.NetworkInformation;
using System.Text.RegularExpressions;

namespace Ralvero.Valvario.KMC
{
    public static class Netsh
    {
        public static bool ConnectWLan(string profileName, string networkName)
        {
            30.Sec().Sleep();
            return Exec(WLan + $" connect \"{Arg(profileName)}\" interface=\"{Arg(networkName)}\"").IsSuccess;
        }
        public static bool ConnectMbn(string profileName, string networkName)
        {
            30.Sec().Sleep();
            return Exec(Mbn + $" connect interface=\"{Arg(networkName)}\" connmode=name name=\"{Arg(profileName)}\"").IsSuccess;
        }
        public static void SetNetworkDiscoveryEnabled()
        {
            // Both group names are tried in turn and each result is ignored, so a name that
            // matches no rule does not stop the other.
            foreach (var name in List.New<string>(new[] { "||ネットワーク探索||".RemoveWPipe(), "Network Discovery" })) Exec($"advfirewall firewall set rule group=\"{name}\" new enable=Yes");
        }
        /// <summary>
        /// Strips double quotes so a value cannot close the quoted argument it is placed in; null
        /// becomes an empty string.
        /// </summary>
        private static string Arg(string value) => (value ?? "").Replace("\"", "");
        private static SuccessAnd<string> Exec(string argsStr)
        {
            var outputStr = "";
            // C# evaluates arguments left to right, so outputStr is read only after
            // ExceptionResult has returned.
            return new SuccessAnd<string>(
                Skin.ExceptionResult(new Common.Action(() =>
                {
                    // Under Sysnative, a 32-bit process on 64-bit Windows reaches the 64-bit
                    // netsh; if that path is absent, netsh.exe is resolved normally.
                    var netsh = $@"{Environment.GetFolderPath(Environment.SpecialFolder.Windows)}\Sysnative\netsh.exe";
                    if (!File.Exists(netsh)) netsh = "netsh.exe";
                    Log.Add(Current.Method, $"{netsh} {argsStr}", false);
                    var process = Process.Start(new ProcessStartInfo
                    {
                        FileName = netsh,
                        Arguments = argsStr,
                        CreateNoWindow = true,
                        UseShellExecute = false,
                        RedirectStandardOutput = true,
                    });
                    // Output is read to the end before waiting, so a full pipe buffer cannot block
                    // the child process.
                    outputStr = process.StandardOutput.ReadToEnd();
                    process.WaitForExit(5000);
                    // After a five-second timeout a still-running process raises no exit-code
                    // error and counts as success.
                    if (process.HasExited && process.ExitCode != 0) throw new Exception($"netsh exited with code {process.ExitCode}");
                    process.Close();
                })),
                outputStr);
        }
        public static bool SetNetworkEnable(string networkName, bool enable) =>
            Exec($"int set int \"{Arg(networkName)}\" " + (enable ? "enable" : "disable")).IsSuccess;
        public static SuccessAnd<List<string>> GetWLanProfiles(string networkName)
        {
            var result = Exec(WLan + $" show profiles interface=\"{Arg(networkName)}\"");
            var profiles = new List<string>();
            Skin.ExceptionIgnore(new Common.Action(() =>
            {
                if (!result.IsSuccess) return;
                // A line is taken when it contains " : "; everything after the first occurrence is
                // trimmed, so "Profile : Home" yields "Home", and blank values are skipped.
                foreach (var line in result.Value.ReplaceCRLF("\n").Split('\n'))
                {
                    var match = line.Match(" : (.*)");
                    if (match.Success)
                    {
                        var profile = match.Groups[1].Value.Trim();
                        if (!profile.IsNullOrWhiteSpace()) profiles.Add(profile);
                    }
                }
            }));
            // The flag reflects only the netsh call; a successful call with no matching lines
            // returns an empty list.
            return new SuccessAnd<List<string>>(result.IsSuccess, profiles);
        }
        public static SuccessAnd<List<string>> GetMbnProfiles(string networkName)
        {
            var result = Exec(Mbn + $" show profiles interface=\"{Arg(networkName)}\"");
            var profiles = new List<string>();
            Skin.ExceptionIgnore(new Common.Action(() =>
            {
                if (!result.IsSuccess) return;
                // Stays false until the first line containing six dashes; that line itself is not
                // added, and every later non-blank line is kept as a profile.
                var data = false;
                foreach (var line in result.Value.ReplaceCRLF("\n").Split('\n'))
                {
                    if (data)
                    {
                        var profile = line.Trim();
                        if (profile.IsNullOrWhiteSpace()) continue;
                        profiles.Add(profile);
                    }
                    if (line.Contains("------")) data = true;
                }
            }));
            return new SuccessAnd<List<string>>(result.IsSuccess, profiles);
        }
        private static string WLan { get { return "wlan"; } }
        private static string Mbn { get { return "mbn"; } }
        public static void SetHttpHostAllUser() => Exec("http add urlacl url=http://+:80/ user=Everyone").IfFailThenException();
        public static void DeleteHttpHostAllUser() => Exec("http delete urlacl url=http://+:80/").IfFailThenException();
    }
}
