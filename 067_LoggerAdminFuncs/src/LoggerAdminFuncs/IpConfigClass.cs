using Ralvero.Common.Data;
using GalleVio;
using System;
using System.Linq;
using System.Runtime;
using System.ComponentModel.Design.Serialization;
using System.Management;
using System.Net.NetworkInformation;

namespace LoggerAdminFuncs
{
    class IpConfigClass
    {
        /// <summary>
        /// EnableStaticのエラーチェック
        /// </summary>
        /// <param name="errNum"></param>
        /// <returns></returns>
        static bool CheckErr(uint errNum) => errNum switch
        {
            0 => true,          //成功
            1 => true,          //成功(再起動が必要)
            0x80041003 => false,//アクセス拒否
            _ => false          //その他
        };

        public static void SetIp(KeyValueList<string, string> ipMaskPair)
        {

            var table = NetworkAdapterMng.GetWiredNicNewIps(ipMaskPair);
            var ManagementObjectSearcher = new ManagementObjectSearcher("SELECT * FROM Win32_NetworkAdapterConfiguration").Get().OfType<ManagementObject>();

            foreach (var mo in ManagementObjectSearcher)
            {
                var id = mo.Properties["SettingID"].Value?.ToString();
                if (id != null)
                {
                    var (wiredNic, ipPair) = table.FirstOrDefault(x => id.Equals(x.Key.Id));

                    if (wiredNic != null)
                    {
                        var (ip, mask) = ipPair;
                        var args = new object[] { new string[] { ip.ToString() }, new string[] { mask } };

                        var errNum = (uint)mo.InvokeMethod("EnableStatic", args); //失敗なら正の値 2147749891
                        if (!CheckErr(errNum))
                        {
                            throw new Exception($"EnableStatic Err {errNum}");
                        }
                    }
                }
            }
        }

    }
}
