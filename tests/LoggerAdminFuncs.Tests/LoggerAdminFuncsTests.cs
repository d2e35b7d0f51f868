using System;
using System.IO;
using System.Linq;
using LoggerAdminFuncs;
using WindowsUpdateLib;
using Xunit;

// One class, so the tests that point the stand-ins at their own folder never run at the same time.
public class LoggerAdminFuncsTests
{
    /// <summary>
    /// Points the COM stand-ins at a new empty folder and returns it.
    /// </summary>
    static string NewStandInFolder()
    {
        var dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(dir);
        Environment.SetEnvironmentVariable("WINDOWS_STANDINS", dir);
        return dir;
    }

    static void RunProgram(params string[] args) =>
        typeof(FirewallSeq).Assembly.EntryPoint.Invoke(null, new object[] { args });

    [Fact]
    public void FirewallArgumentAddsRdpAndViewerHttpsRules()
    {
        var dir = NewStandInFolder();
        RunProgram("/Firewall=RdpSend,HttpsTcpViewer", "/ExePath=/opt/viewer/EvlaTix.KMV.exe");

        // Name, Direction, Action, Protocol, LocalPorts, RemotePorts, RemoteAddresses, ApplicationName, Enabled
        var rules = File.ReadAllLines(Path.Combine(dir, "firewall-rules.tsv")).Select(x => x.Split('\t')).ToList();
        Assert.Equal(2, rules.Count);
        Assert.EndsWith(" RDP,Windows Share,FTP (OUT)", rules[0][0]);
        // Outgoing remote desktop, share and FTP connections go to those ports on the other PC
        Assert.Equal(new[] { "NET_FW_RULE_DIR_OUT", "NET_FW_ACTION_ALLOW", "6", "", "20-21,445,3389",
            "10.0.0.0-10.255.255.255,172.16.0.0-172.31.255.255,192.168.0.0-192.168.255.255", "", "True" }, rules[0].Skip(1));
        Assert.EndsWith(" Viewer HTTPS,HTTP,FTP (TCP)", rules[1][0]);
        // The outbound connections it allows go to the web and file servers' ports, from ports of its own
        Assert.Equal(new[] { "NET_FW_RULE_DIR_OUT", "NET_FW_ACTION_ALLOW", "6", "", "80,443,20-21", "", "/opt/viewer/EvlaTix.KMV.exe", "True" }, rules[1].Skip(1));
    }

    [Fact]
    public void WindowsUpdaterDownloadsAndInstallsTheFoundUpdatesAndAsksForARestart()
    {
        var dir = NewStandInFolder();
        var data = Path.Combine(dir, "windows-updates.tsv");
        File.WriteAllLines(data, new[] {
            "Title\tType\tAutoSelectOnWebSites\tIsDownloaded\tIsInstalled\tRebootRequired",
            "Cumulative update\tSoftware\t1\t0\t0\t1",
            "Removal tool\tSoftware\t1\t1\t0\t0",
            "Display driver\tDriver\t1\t0\t0\t0",
            "Language pack\tSoftware\t0\t0\t0\t0",
        });
        WindowsUpdater.IsNeedRestart = false;

        Assert.True(WindowsUpdater.CheckUpdated());
        Assert.Equal(2, WindowsUpdater.UpdateCount);
        Assert.True(WindowsUpdater.Download());
        Assert.True(WindowsUpdater.CheckInstall());
        Assert.True(WindowsUpdater.Install());
        Assert.True(WindowsUpdater.IsNeedRestart);

        // Only the two software updates the search selects are downloaded and installed.
        Assert.Equal(new[] { "1\t1", "1\t1", "0\t0", "0\t0" },
            File.ReadAllLines(data).Skip(1).Select(x => string.Join("\t", x.Split('\t').Skip(3).Take(2))));
        Assert.False(WindowsUpdater.CheckUpdated());
    }

    [Fact]
    public void CreateStartupReplacesTheLogonTaskOfAnotherPath()
    {
        var dir = NewStandInFolder();
        RunProgram("/CreateStartup=/opt/logger/Logger.exe");
        RunProgram("/CreateStartup=/opt/logger2/Logger.exe");

        var task = File.ReadAllLines(Directory.GetFiles(Path.Combine(dir, "tasks")).Single());
        Assert.Contains("Actions[0].Path=/opt/logger2/Logger.exe", task);
        Assert.Contains("Triggers[0].Delay=PT3S", task);
        Assert.Contains("RegisteredUser=Users", task);
    }
}
