/*
 * Lists the four kinds of settings the administrator settings screen can show.
 */
namespace EvlaTix.KMV.AdminFuncs
{
    // <summary>
    /// 管理者設定画面で表示する設定内容区分
    /// </summary>
    internal enum AdminConfigType
    {
        AdminAccount,
        GlobalIpConfig,
        EventHub,
        ToolsUnited,
    }
}
