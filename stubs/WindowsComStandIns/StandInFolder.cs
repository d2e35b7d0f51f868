// The folder where the Windows COM stand-ins of stubs/WindowsComStandIns keep their state (the
// update list, the firewall rules, the scheduled tasks): $WINDOWS_STANDINS, else
// <temp>/windows-standins, the same folder the stand-in commands of stubs/WindowsCommands log to.
using System;
using System.IO;

namespace WindowsComStandIns {
    static class StandInFolder {
        internal static string Path {
            get {
                var dir = Environment.GetEnvironmentVariable("WINDOWS_STANDINS");
                dir = string.IsNullOrEmpty(dir) ? System.IO.Path.Combine(System.IO.Path.GetTempPath(), "windows-standins") : dir;
                Directory.CreateDirectory(dir);
                return dir;
            }
        }
    }
}
