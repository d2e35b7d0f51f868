/*
 * Holds a static IPv4 address and netmask as strings. Validation recomputes an IpValidity result
 * from those strings on every access, and Enabled just means that result is Valid. The pair check
 * runs in a fixed order: empty IP, IP format, first octet, mask format and bit pattern, then the
 * network and host parts. ValidateAll clears both strings whenever the result is anything but
 * Valid. Reading from a file-backed ini runs ValidateAll, so invalid stored values come back
 * empty.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Net;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KML;
using EvlaTix.NcLib;

namespace EvlaTix.KML.Configs
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class StaticIpConfig : ConfigBase, IStaticIpConfig
    {
        public string IpAddr { get; set; }
        public string NetMask { get; set; }

        /// <summary>
        /// Nothing is cached. Changing IpAddr or NetMask changes Enabled immediately.
        /// </summary>
        public bool Enabled => Validation == IpValidity.Valid;

        public IpValidity Validation => CheckIpMaskPairString(IpAddr, NetMask);

        public StaticIpConfig()
        {
            Clear();
        }

        protected override bool ReadInner(IniBase ini)
        {
            IpAddr = ini.GetValue<string>("IpAddr", "");
            NetMask = ini.GetValue<string>("NetMask", "");
            // The pair is checked and cleared only when the ini has a file path. Otherwise the
            // strings are kept as read, even if they are invalid.
            if (ini.HasFilePath)
            {
                ValidateAll();
            }
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue("IpAddr", IpAddr);
            ini.SetValue("NetMask", NetMask);
            return true;
        }

        public void ValidateAll()
        {
            Validate();
            // Any result other than Valid clears both values, including Empty. So a mask stored
            // with an empty IP is also wiped.
            if (CheckIpMaskPairString(IpAddr, NetMask) != IpValidity.Valid)
            {
                IpAddr = "";
                NetMask = "";
            }
        }

        /// <summary>
        /// Addresses are compared after parsing, not as strings. Two configs that are both not
        /// enabled are equal.
        /// </summary>
        public bool EqualsIp(StaticIpConfig config)
        {
            // Only the parsed IP addresses are compared. NetMask is not, so the same IP with
            // different masks counts as equal.
            if (Enabled != config.Enabled)
            {
                return false;
            }
            if (!Enabled)
            {
                return true;
            }
            // Reached only when both configs are Valid, so both strings have already passed the
            // parse checks.
            var ip1 = IPAddress.Parse(IpAddr);
            var ip2 = IPAddress.Parse(config.IpAddr);
            return Equals(ip1, ip2);
        }

        /// <summary>
        /// このメソッドは引数で渡されるローカルアドレスとネットマスクについて
        /// 必要な条件を満たしているかを判定する
        /// </summary>
        /// <param name="ipAddr">IPアドレス</param>
        /// <param name="mask">ネットマスクアドレス</param>
        /// <returns>引数が必要な条件を満たしているかを示す値を
        /// 列挙値{<see cref="IpValidity"/>}で返す</returns>
        private IpValidity CheckIpMaskPairString(string ipAddr, string mask)
        {
            // A null or empty IP gives Empty whatever the mask holds.
            if (ipAddr.IsNullOrEmpty())
            {
                return IpValidity.Empty;
            }
            // IPアドレスとネットマスクともに、要素数が4で
            //0<=2進数<=0xFFFFFFFFであるかチェックする

            if (IPAddressHelper.CheckIpBase(ipAddr).Not())
            {
                return IpValidity.InvalidIpFormat;
            }

            //ipAddr の第一八ビットが1から223以外である場合はfalse
            // IP アドレスの最初のオクテットの値が 1 から 223
            var adr = IPAddress.Parse(ipAddr).GetAddressBytes();
            if (adr[0] < 1 || adr[0] > 223)
            {
                return IpValidity.InvalidIpFirstOctet;
            }

            // ネットマスクのチェック

            {
                // The mask is checked only after the IP has passed. Any mask failure is returned
                // unchanged.
                var valid = CheckNetMaskString(mask);
                if (valid != IpValidity.Valid)
                {
                    return valid;
                }
            }

            // IPアドレスとネットマスクの相対を判定する
            // IPアドレスとネットマスクを数値化する
            uint ip = IpStringToValue(ipAddr);
            // Both values are big-endian (first octet in the high byte), so the bitwise tests
            // below line up octet by octet.
            uint netmask = IpStringToValue(mask);

            //IPアドレスとネットマスクの論理積計算し、計算結果をネットワークアドレスとする。
            // ネットワークアドレスを求める
            var networkAddr = ip & netmask;
            //IPアドレスとネットマスクの否定の論理積計算し、計算結果をホストアドレスとする。
            // ホストアドレスを求める
            var hostAddr = ip & ~netmask;

            // ネットワークアドレスとネットマスクが等しい場合、「IPアドレス/ネットワークアドレス」は不正となる
            if (networkAddr == netmask)
            {
                return IpValidity.InvalidIpOrSubnetMask;                // IP/サブネットマスクが不正
            }
            // ホストアドレスが0x00000000である場合、、「IPアドレス/ネットワークアドレス」は不正となる
            if (hostAddr == 0x00000000)
            {
                return IpValidity.InvalidIpHostAddr; // IPアドレスが不正
            }
            // ホストアドレスと否定の論理積計算したネットマスクが1である場合、「IPアドレス/ネットワークアドレス」は不正となる
            if (hostAddr == ~netmask)
            {
                return IpValidity.InvalidIpHostAddr; // IPアドレスが不正
            }

            return IpValidity.Valid;
        }

        private IpValidity CheckNetMaskString(string mask)
        {
            // ネットマスクのチェック
            if (IPAddressHelper.CheckIpBase(mask).Not())
            {
                return IpValidity.InvalidMaskFormat;
            }

            // 整数値に変換した網掛アドレスからbit列を作る
            var val = IpStringToValue(mask);

            // Index 0 holds the mask's highest bit.
            var bitList = new List<bool>();
            for (int bit = 0; bit < 32; bit++)
            {
                // Subtraction binds tighter than <<, so this tests bit 31-bit of val, walking from
                // most to least significant.
                bitList.Add((val & 0x01U << 32 - bit - 1) != 0x00);
            }

            // マスクのビットが全て0の場合はエラー
            {
                if (bitList.Count(x => x) == 0)
                {
                    return IpValidity.InvalidMaskAllZero;
                }
            }

            // 1と0が「左側から0, 1の順序で混在」している場合はNG
            {
                var items = bitList.SkipWhile(x => x);
                if (items.Count(x => x) != 0)
                {
                    return IpValidity.InvalidMaskDiscontinuity;
                }
            }
            return IpValidity.Valid;
        }

        private uint IpStringToValue(string ip)
        {
            // GetAddressBytes is in network order. It is reversed on little-endian hosts so that
            // ToUInt32 yields, for example, 0xC0A80101 for 192.168.1.1.
            var subnetMask = IPAddress.Parse(ip).GetAddressBytes().ToList();
            if (BitConverter.IsLittleEndian)
            {
                subnetMask.Reverse();
            }
            return BitConverter.ToUInt32(subnetMask.ToArray(), 0);
        }
    }
}
