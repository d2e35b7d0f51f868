using System.Security.Principal;

namespace Ralvero.Common
{
    public static class WindowsIdentityMixIn
    {
        /// <summary>
        /// 現在のユーザー名が管理者権限を持つならTrue
        /// </summary>
        public static bool IsAdministrator(this WindowsIdentity id)
        {
            // Administrator is true only when the identity's token carries the role; a
            // non-elevated token under UAC does not.
            var wp = new WindowsPrincipal(id);

            return wp.IsInRole(WindowsBuiltInRole.Administrator);
        }
    }
}
