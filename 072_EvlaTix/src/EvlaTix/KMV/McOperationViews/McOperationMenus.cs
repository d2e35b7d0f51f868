/*
 * Builds the operation menu for one machine as a list of label, action and icon entries, and holds
 * the private handlers those actions call. GetMenuItems decides which entries appear from plugin
 * support flags, the connection and user check, the access flag and the machine's remote setting.
 * Each action captures the McState and runs only when the item is chosen. The handlers open the
 * tool management form, the machine info view, the logger settings or a remote desktop session.
 * Labels come from the string resources stored under this class's name.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMV.Forms;
using EvlaTix.KMV.Properties;
using EvlaTix.KMVL.GoogleSearch;
using GalleVio;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMV.McOperationViews
{
    using Resources = EvlaTix.KMV.Properties.Resources;

    public static class McOperationMenus
    {
        /// <summary>
        /// Entries appear in the order they are added, so moving an Add moves the item in the menu.
        /// The caller runs the chosen Action later; building the list opens nothing.
        /// </summary>
        public static List<KmSelectFormItem<Action>> GetMenuItems(McState state, bool isFullAccess, OperationViewSeq seq)
        {
            var menuItems = new List<KmSelectFormItem<Action>>();

            menuItems.Add(ResStr(1 /* 時間計測チャートを表示 */),
                          () => seq.ShowTimeChart(state),
                          Resources.TimeChart);

            menuItems.Add(ResStr(2 /* 切削工具管理 */),
                          () => ShowToolMngForm(state),
                          Resources.ManageCuttingTools);

            if (Program.PluginMng.ToolLifeMonitorSupport)
            {
                menuItems.Add(ResStr(3 /* 工具寿命モニタ */),
                              () => Program.PluginMng.OpenToolLifeMonitorFromMcId(new List<string> { state.MachineInfo.McId }),
                              Resources.ToolLifeMonitor);
            }

            menuItems.Add(ResStr(4 /* 設備情報参照 */),
                          () => ShowMachineInfoView(state),
                          Resources.MachineryInfo);

            if (Program.PluginMng.SearchAlternativeMcSupport)
            {
                menuItems.Add(ResStr(5 /* 類似設備検索 */),
                              () => Program.PluginMng.ShowSearchAlternativeMcForm(state.MachineInfo.McId),
                              Resources.AlternativeMachinerySearchMenu);
            }

            if (Program.Service.IsInternalConnection && state.MachineInfo.EditUser == Program.MasterId)
            {
                menuItems.Add(ResStr(6 /* リモートデスクトップ */),
                              () => RunRemoteDesktop(state.MachineInfo),
                              Resources.RemoteDesktopt);
            }

            /// *----------------*
            /// | ロガー設定確認 |
            /// *----------------*
            if (isFullAccess && Program.PluginMng.LoggerConfigManageSupport)
            {
                menuItems.Add(ResStr(7 /* ロガー書込み設定を参照/編集 */),
                              () => ManageLoggerConfig(state.McId),
                              Resources.LoggerConfig_Menu);
            }

            /// *----------*
            /// | 遠隔操作 |
            /// *----------*
            if (state.MachineInfo.IsRemoteEnabled)
            {
                // The bound method state.ShowRemote is passed directly, so it runs on this state
                // instance when the item is picked.
                menuItems.Add(ResStr(9 /* 遠隔操作 */),
                              state.ShowRemote,
                              Resources.Remote);
            }

            return menuItems;
        }

        private static void ManageLoggerConfig(string mcId)
        {
            Program.PluginMng.ShowLoggerConfigManage(mcId);
        }

        /// <summary>
        /// 指定した設備の制御PC(正確には現在の制御PC)に
        /// リモートデスクトップ接続を行います。
        /// </summary>
        private static void RunRemoteDesktop(KMLib.MachineInfo mcInfo)
        {
            var arg = "";
            // A host name is passed only when it is non-empty and holds no whitespace or double
            // quote, either of which would split or break the single argument string. For example,
            // PC01 gives /v:PC01, while a name with a space leaves arg empty and mstsc starts with
            // no target host.
            if (mcInfo.RunningPcName.IsNullOrEmpty().Not() &&
                mcInfo.RunningPcName.Any(c => char.IsWhiteSpace(c) || c == '"').Not())
            {
                arg += "/v:" + mcInfo.RunningPcName;
            }
            System.Diagnostics.Process.Start("mstsc", arg);
        }

        private static void ShowMachineInfoView(McState state)
        {
            var mcIdList = new List<string> { state.McId };

            // The form work runs on the main form's thread through Invoke. If a machine info view
            // already exists and is activated, it is redrawn for this machine; otherwise a new
            // view is created with the id list and added as a child form.
            Program.MainForm.Invoke(new Action(() =>
            {
                if (Program.MainForm.ActivateMdiChild<McInfoViewForm>())
                {
                    Program.MainForm.GetMdiChild<McInfoViewForm>().Draw(mcIdList);
                }
                else
                {
                    Program.AddChildForm(new McInfoViewForm().Also(x => x.SetMcIdList(mcIdList)));
                }
            }));
        }

        private static void ShowToolMngForm(McState state)
        {
            /// 工具のインターネット検索を無効化すると、
            /// Action に null を指定し、機能が無効化されます。
            Action<(ToolInfos ToolInfos, Tool Tool)> openWeb = null;
            if (GoogleSearchHelper.IsWebSearchableCountry())
            {
                openWeb = selected =>
                {
                    /// *----------------------------------------*
                    /// | 工具(メーカ名, 第1型番)で検索 |
                    /// *----------------------------------------*
                    var makerName = selected.ToolInfos.FindManufacture(selected.Tool.Tool_ChipMaker).GetName();
                    var keywordss = GoogleSearchHelper.CreateKeywordsForToolPdf(selected.Tool.ModelNo1, makerName);
                    // When no keywords can be built, the selection is ignored and no message is
                    // shown.
                    if (keywordss == null)
                    {
                        return;
                    }

                    Program.PluginMng.ShowWebWithFindFirstUrlByGoogleSearch(keywordss, ResStr(8 /* 検索できませんでした\n標準ブラウザで開きますか? */));
                };
            }

            /// 工具管理フォームを表示します。
            ToolsEditForm.ShowToolMngFrm(state.MachineInfo,
                                         Program.AddChildForm,
                                         Program.Config.App.EnableAutoDisplaySoftKey,
                                         null,
                                         openWeb);
        }

        /// <summary>
        /// Looks up a localized string by this class's name and a number, so each number used here
        /// must exist in that section.
        /// </summary>
        private static string ResStr(int no) => Program.ResStr.Get(nameof(McOperationMenus), no);
    }
}
