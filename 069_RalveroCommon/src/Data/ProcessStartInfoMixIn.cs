using System;
using System.Diagnostics;

namespace Ralvero.Common.Data;

public static class ProcessStartInfoMixIn
{
    /// <summary>
    /// 관리자 권한으로 수행시키는지 여부를 확인합니다.
    /// </summary>
    /// <param name="info"></param>
    /// <returns></returns>
    public static bool GetAdministrator(this ProcessStartInfo info)
    {
        // A null Verb would throw here; a value set by SetAdministrator is never null.
        return info.Verb.Trim().EqualsIgnoreCase("RunAs");
    }
    /// <summary>
    /// 관리자 권한으로 수행시킬 것인지 여부를 설정합니다.
    /// </summary>
    /// <param name="info"></param>
    /// <param name="isAdministrator"></param>
    /// <returns></returns>
    public static void SetAdministrator(this ProcessStartInfo info, bool isAdministrator)
    {
        // The RunAs verb only takes effect when the process starts through the shell.
        info.Verb = isAdministrator ? "RunAs" : "";
    }
}
