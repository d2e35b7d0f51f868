using Ralvero.Common.Data;
using Ralvero.Common.Data.Err;
using Microsoft.Win32;
using System;
using System.Collections.Generic;
using System.Security.AccessControl;

namespace LoggerAdminFuncs
{
    class RegMng
    {
        #region EAS(無効化場所)

        const string EASRegKey = @"SYSTEM\CurrentControlSet\Control\EAS\Policies";

        public static void DeleteEasKey()
        {
            Skin.Log(nameof(RegMng), nameof(DeleteEasKey), () =>
            {
                var lmKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Default);
                lmKey.DeleteSubKeyTree(EASRegKey, false);
            });
        }

        #endregion
        public static List<string> GetUserKeys(string regKey)
        {
            //HKEY_USERS\<ユーザーのSID＋_Classes>\*
            var users = RegistryKey.OpenBaseKey(RegistryHive.Users, RegistryView.Registry64)
                .GetSubKeyNames();
            var list = new List<string>();
            foreach (var sid in users)
            {
                list.Add(sid + @"\" + regKey);
            }
            return list;
        }

        public static bool ChangeEveryonePermission(RegistryHive regPath, string regKey)
        {
            try
            {
                //Everyoneの完全に制御権限を設定
                var accessRule = new RegistryAccessRule(
                    @"Everyone",
                    RegistryRights.FullControl,
                    InheritanceFlags.ContainerInherit,
                    PropagationFlags.None,
                    AccessControlType.Allow);

                var reg = GetRegistry(regPath, regKey);
                // Mono's registry (files under MONO_REGISTRY_PATH) keeps no ACLs: every user that can write it can write the key.
                if (Environment.OSVersion.Platform == PlatformID.Unix) return true;
                var reg_ac = reg.GetAccessControl();
                //設定を適用
                reg_ac.AddAccessRule(accessRule);
                reg.SetAccessControl(reg_ac);

                return true;
            }
            catch (Exception ex)
            {
                ex.SetErr();
                return false;
            }

        }

        static RegistryKey GetRegistry(RegistryHive regPath, string regKey)
        {
            var currentReg = RegistryKey.OpenBaseKey(regPath, RegistryView.Registry64);
            var generateReg = currentReg.CreateSubKey(regKey);
            return generateReg;
        }
    }
}
