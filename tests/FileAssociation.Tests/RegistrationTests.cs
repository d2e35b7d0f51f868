using System;
using System.Diagnostics;
using System.IO;
using Xunit;

// Runs FileAssociation.exe as the viewer starts it, with Mono's file-backed registry in a
// temporary folder, then reads the keys back through a second process on the same folder.
public class RegistrationTests
{
    static readonly string Exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FileAssociation.exe");

    static string Run(string registry, string file, string args)
    {
        var start = new ProcessStartInfo("mono", file + " " + args)
        {
            UseShellExecute = false,
            RedirectStandardOutput = true,
        };
        start.EnvironmentVariables["MONO_REGISTRY_PATH"] = registry;
        using (var p = Process.Start(start))
        {
            var output = p.StandardOutput.ReadToEnd();
            p.WaitForExit();
            return output;
        }
    }

    // Prints the default value (or a named one) of each key under HKEY_CLASSES_ROOT.
    static string ReadKeys(string registry, params string[] keys)
    {
        var reader = Path.Combine(registry, "..", Path.GetFileName(registry) + "-reader.cs");
        File.WriteAllText(reader, @"using System; using Microsoft.Win32;
class R { static void Main(string[] a) { foreach (var k in a) { var p = k.Split('|');
  using (var key = Registry.ClassesRoot.OpenSubKey(p[0])) Console.WriteLine(""["" + (key?.GetValue(p.Length > 1 ? p[1] : """") ?? ""<none>"") + ""]""); } } }");
        var exe = Path.ChangeExtension(reader, ".exe");
        Process.Start(new ProcessStartInfo("mcs", $"-out:\"{exe}\" \"{reader}\"") { UseShellExecute = false }).WaitForExit();
        return Run(registry, "\"" + exe + "\"", string.Join(" ", Array.ConvertAll(keys, k => "\"" + k + "\"")));
    }

    static string NewRegistry() =>
        Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "fileassoc-" + Guid.NewGuid().ToString("N"))).FullName;

    [Fact]
    public void RegistersBothExtensionsAndTheLink()
    {
        var registry = NewRegistry();
        Run(registry, "\"" + Exe + "\"", "\"/ExePath=/opt/viewer/Viewer.exe\" /ProdName=Viewer");

        var lines = ReadKeys(registry, ".komv", ".koms", "Viewer.0", @"Viewer.0\shell\open\command",
            @"Viewer.0\DefaultIcon", "kom-mics-viewer", @"kom-mics-viewer|URL Protocol",
            @"kom-mics-viewer\shell\open\command").Split(new[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);

        Assert.Equal(new[]
        {
            "[Viewer.0]", "[Viewer.0]", "[KOM-MICS VIEWER]", "[\"/opt/viewer/Viewer.exe\" \"/ShareFile=%1\"]",
            "[/opt/viewer/Viewer.exe,0]", "[URL:kom-mics-viewer Protocol]", "[]", "[\"/opt/viewer/Viewer.exe\" \"%1\"]",
        }, Array.ConvertAll(lines, l => l.TrimEnd('\r')));
    }

    [Fact]
    public void AMissingProductNameChangesNothing()
    {
        var registry = NewRegistry();
        Run(registry, "\"" + Exe + "\"", "\"/ExePath=/opt/viewer/Viewer.exe\"");

        Assert.Equal("[<none>]", ReadKeys(registry, ".komv").Trim());
    }
}
