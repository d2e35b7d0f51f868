/*
 * Reads application entries from the machine-wide Uninstall registry keys and can remove matching
 * products with msiexec. GetApps lazily yields one InstalledApp per subkey, reading missing string
 * values as empty strings. Uninstall collects the subkey names whose DisplayName matches under
 * both the WOW6432Node and the native Uninstall keys and drops duplicates. It then runs msiexec
 * for each name that parses as a GUID.
 */
using Microsoft.Win32;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;

namespace Ralvero.Common.Data
{
    public class InstalledApp
    {
        public string Id { get; }
        public string DisplayName { get; }
        public string DisplayVersion { get; }
        public string InstallLocation { get; }
        public DateTime InstallDate { get; }

        private InstalledApp(RegistryKey appKey, string id)
        {
            this.Id = id;
            this.DisplayName = appKey.GetValue("DisplayName")?.ToString() ?? "";
            this.DisplayVersion = appKey.GetValue("DisplayVersion")?.ToString() ?? "";
            this.InstallLocation = appKey.GetValue("InstallLocation")?.ToString() ?? "";
            var installDateString = appKey.GetValue("InstallDate")?.ToString() ?? "";
            // A missing InstallDate becomes "" before ToDateTimeYYYYMMDD converts it.
            this.InstallDate = installDateString.ToDateTimeYYYYMMDD();
        }

        public static IEnumerable<InstalledApp> GetApps()
        {
            return GetApps(RegistryPath);
        }

        /// <summary>
        /// As an iterator, the Uninstall key stays open until enumeration ends or the enumerator is
        /// disposed; each app key is closed once its InstalledApp is built, and a missing path
        /// yields nothing.
        /// </summary>
        public static IEnumerable<InstalledApp> GetApps(string path)
        {
            using (var uninstallKey = Registry.LocalMachine.OpenSubKey(path, false))
            {
                if (uninstallKey != null)
                {
                    var appKeyNames = uninstallKey.GetSubKeyNames();
                    foreach (var appKeyName in appKeyNames)
                    {
                        using (RegistryKey appKey = uninstallKey.OpenSubKey(appKeyName, false))
                        {
                            yield return new InstalledApp(appKey, appKeyName);
                        }
                    }
                }
            }
        }

        public static string RegistryPath
            => @"SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall";
        public static string RegistryPathForWoW64
            => @"SOFTWARE\WOW6432Node\Microsoft\Windows\CurrentVersion\Uninstall";

        //------------------Uninstall

        public static void Uninstall(string displayName)
        {
            // Products are removed one at a time, since each msiexec process is awaited before the
            // next starts; each attempt is wrapped in ExceptionIgnore.
            foreach (var productCode in GetProductCodes(displayName))
            {
                Skin.ExceptionIgnore(() =>
                {
                    // Only subkey names that parse as a GUID are passed on as MSI product codes;
                    // other entries are skipped.
                    if (Guid.TryParse(productCode, out var _) == false) return;
                    // /X removes the product and /passive runs msiexec with a progress display and
                    // no prompts.
                    using (var p = Process.Start("msiexec.exe", "/X" + productCode + " /passive"))
                    {
                        p.WaitForExit();
                    }
                });
            }
        }

        private static List<string> GetProductCodes(string displayName)
        {
            var productCodes = GetProductCodes(RegistryPathForWoW64, displayName);
            productCodes.AddRange(GetProductCodes(RegistryPath, displayName));

            // Distinct drops a code listed under both registry paths.
            return productCodes.Distinct().ToList();
        }
        private static List<string> GetProductCodes(string path, string displayName)
        {
            return Skin.Dispose(dis =>
            {
                RegistryKey uninstallKey;
                try
                {
                    // Each opened key is handed to dis.Add, the collector supplied by
                    // Skin.Dispose; an exception or a null key yields an empty list.
                    uninstallKey = dis.Add(Registry.LocalMachine.OpenSubKey(path, false));
                }
                catch (Exception)
                {
                    return [];
                }
                if (uninstallKey == null) return [];

                var productCodeList = uninstallKey.GetSubKeyNames();
                var productCodes = new List<string>();
                foreach (var productCode in productCodeList)
                {
                    Skin.ExceptionIgnore(() =>
                    {
                        // The name is compared with EqualsIgnoreCase; a subkey that can't be
                        // opened or read fails inside ExceptionIgnore rather than in the loop.
                        var productDisplayName = dis.Add(uninstallKey.OpenSubKey(productCode, false)).
                            GetValue("DisplayName") as string;
                        if (productDisplayName.EqualsIgnoreCase(displayName) == false) return;

                        productCodes.Add(productCode);
                    });
                }
                return productCodes;
            });
        }
    }
}
