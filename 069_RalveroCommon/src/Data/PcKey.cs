/*
 * Builds a per-machine key as an MD5 string of the system volume serial number, the board name and
 * an optional public key, joined with " + ". Verify rebuilds the key on the current machine and
 * compares it with the one given.
 */
using System.Management;

namespace Ralvero.Common.Data
{
    public static class PcKey
    {
        public static string Create() => Create("");
        public static string Create(string publicKey)
        {
            var systemDir = System.Environment.SystemDirectory;
            // Left(1) of a path such as C:\Windows\system32 gives the drive letter C for the WMI
            // query.
            var drive = systemDir.Left(1);
            // Mono on Linux has no system drive and no WMI: the machine id stands for the volume serial there.
            var volumeSerialNumber = drive == "" ? MachineId() : new ManagementObject($"Win32_LogicalDisk.DeviceID=\"{drive}:\"").
                Properties["VolumeSerialNumber"].Value.ToString();
            var boardName = SystemInfo.BoardName;
            var key = volumeSerialNumber + " + " + boardName;
            // A null, empty or whitespace public key adds nothing, so Create() and Create(" ")
            // give the same key.
            if (publicKey.IsNullOrWhiteSpace().Not())
            {
                key += " + " + publicKey;
            }

            return key.EncodeToBytes().ToMd5Str();
        }


        private static string MachineId() =>
            System.IO.File.Exists("/etc/machine-id") ? System.IO.File.ReadAllText("/etc/machine-id").Trim() : System.Environment.MachineName;

        public static bool Verify(string pcKey) => Verify(pcKey, "");
        public static bool Verify(string pcKey, string publicKey)
        {
            var expected = Create(publicKey);
            var actual = pcKey;

            // Plain string equality: ordinal and case-sensitive.
            return expected == actual;
        }
    }
}
