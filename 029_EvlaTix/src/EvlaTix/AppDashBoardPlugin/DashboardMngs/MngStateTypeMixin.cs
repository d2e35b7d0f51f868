/*
 * Extension methods that sort MngStateType values into editing-related groups, each testing the
 * state against a fixed set of members with EqualsAny.
 */
using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.AppDashBoardPlugin.DashboardMngs
{
    /// <summary>
    /// 管理状態用Mixin
    /// </summary>
    public static class MngStateTypeMixin
    {
        /// <summary>
        /// 編集状態か
        /// </summary>
        public static bool IsEditState(this MngStateType state)
        {
            // ImportShareConfig counts as editing here.
            return state.EqualsAny(MngStateType.ConfigEdit, MngStateType.NewConfigEdit, MngStateType.ImportShareConfig);
        }

        /// <summary>
        /// 編集画面表示状態か
        /// </summary>
        public static bool IsEditDisplayState(this MngStateType state)
        {
            // Same set as IsEditState minus ImportShareConfig, so importing a shared config is
            // editing without showing the edit screen.
            return state.EqualsAny(MngStateType.ConfigEdit, MngStateType.NewConfigEdit);
        }

    }
}
