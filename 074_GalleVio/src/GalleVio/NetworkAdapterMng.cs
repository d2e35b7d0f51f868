using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using Ralvero.Common.Data;

namespace GalleVio
{
    /// <summary>
    /// The PC's network adapters: its wired and wireless addresses, and which wired adapter gets
    /// which new address.
    /// </summary>
    public static class NetworkAdapterMng
    {
        /// <summary>Physical wired adapters (Ethernet kinds), in name order</summary>
        public static List<NetworkInterface> GetWiredNics() =>
            NetworkInterface.GetAllNetworkInterfaces()
                .Where(x => x.NetworkInterfaceType == NetworkInterfaceType.Ethernet
                    || x.NetworkInterfaceType == NetworkInterfaceType.GigabitEthernet
                    || x.NetworkInterfaceType == NetworkInterfaceType.FastEthernetT
                    || x.NetworkInterfaceType == NetworkInterfaceType.FastEthernetFx
                    || x.NetworkInterfaceType == NetworkInterfaceType.Ethernet3Megabit)
                .OrderBy(x => x.Name).ToList();

        /// <summary>Wireless LAN adapters, in name order</summary>
        public static List<NetworkInterface> GetWirelessNics() =>
            NetworkInterface.GetAllNetworkInterfaces()
                .Where(x => x.NetworkInterfaceType == NetworkInterfaceType.Wireless80211)
                .OrderBy(x => x.Name).ToList();

        /// <summary>
        /// Pairs the wired adapters, in name order, with the given (address, mask) pairs in their
        /// order; adapters beyond the pairs (or pairs beyond the adapters) are left out, and an
        /// address that does not parse is skipped together with its adapter.
        /// </summary>
        public static Dictionary<NetworkInterface, (IPAddress Ip, string Mask)> GetWiredNicNewIps(KeyValueList<string, string> ipMaskPair)
        {
            var table = new Dictionary<NetworkInterface, (IPAddress, string)>();
            foreach (var (nic, pair) in GetWiredNics().Zip(ipMaskPair, (n, p) => (n, p)))
            {
                if (IPAddress.TryParse(pair.Key, out var ip)) table[nic] = (ip, pair.Value);
            }
            return table;
        }

        /// <summary>First IPv4 address of an operational wired adapter, "" when none</summary>
        public static string GetWiredIp() => FirstIpv4(GetWiredNics());

        /// <summary>First IPv4 address of an operational wireless adapter, "" when none</summary>
        public static string GetWirelessIp() => FirstIpv4(GetWirelessNics());

        private static string FirstIpv4(IEnumerable<NetworkInterface> nics) =>
            nics.Where(x => x.OperationalStatus == OperationalStatus.Up)
                .SelectMany(x => x.GetIPProperties().UnicastAddresses)
                .Select(x => x.Address)
                .FirstOrDefault(x => x.AddressFamily == AddressFamily.InterNetwork)?.ToString() ?? "";
    }
}
