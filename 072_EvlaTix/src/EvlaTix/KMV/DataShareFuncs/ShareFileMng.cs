/*
 * Opens a shared data file by routing it to the screen or plugin it was saved from. OpenForm
 * chooses a path by extension. A .komv file is first read as a CutResultFormShareConfig only to
 * learn its TargetType, and the matching Open* method then reads the same file again with its own
 * config type. A .koms file is read for a URL and opened as a BBS plugin. Machine lookups go
 * through dbMcList and McAccessCheck, UI work is handed to the main form's thread with
 * Program.MainForm.Invoke, and exceptions from any opener end in OpenForm's catch, which records
 * the error and shows a message box.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.DataShareFuncs.ShareConfigs;
using EvlaTix.KMV.CutResultForms;
using EvlaTix.KMV.Forms;

namespace EvlaTix.KMV.DataShareFuncs
{
    internal class ShareFileMng
    {
        public static void OpenForm(string filePath)
        {
            try
            {
                // Path.GetExtension returns an empty string for a name with no extension, which
                // reaches the unknown-extension message; a null path gives a null ext, whose
                // Equals call throws and is handled by the catch below.
                var ext = System.IO.Path.GetExtension(filePath);
                // The ".komv" and ".koms" matches ignore case, so a file named with ".KOMV" is
                // opened as well.
                if (ext.Equals(".komv", StringComparison.OrdinalIgnoreCase))
                {
                    var shareConfig = new CutResultFormShareConfig();
                    shareConfig.Read(filePath);
                    // Both overlay target types share OpenOverlayForm, and only the plugin case
                    // reuses this first read, passing its PluginGuid along with the path.
                    shareConfig.TargetType
                        .Switch()
                        .Case(TargetFormType.CutResult, () => OpenCutResult(filePath))
                        .Case(TargetFormType.LoadEqualize, () => OpenLoadEqualize(filePath))
                        .Case(TargetFormType.TimeChart, () => OpenTimeChart(filePath))
                        .Case(TargetFormType.ProcessEndOverlay, () => OpenOverlayForm(filePath))
                        .Case(TargetFormType.CutResultOverlay, () => OpenOverlayForm(filePath))
                        .Case(TargetFormType.BbsInfoMaintenance, () => OpenBbs(filePath))
                        .Case(TargetFormType.CutResultVersusProcessEnd, () => { })
                        .Case(TargetFormType.MakerChat, () => OpenMakerChat(filePath))
                        .Case(TargetFormType.RealtimeOperatingStatus, () => OpenRealtimeOperatingStatus(filePath))
                        .Case(TargetFormType.MachineInfo, () => OpenMachineInfo(filePath))
                        .Case(TargetFormType.HistoryDataSearch, () => OpenHistoryDataSearch(filePath))  //この後プラグイン対応もあり
                        .Case(TargetFormType.PluginForm, () => OpenPlugin(shareConfig.PluginGuid, filePath))
                        .Exception();
                }
                else if (ext.Equals(".koms", StringComparison.OrdinalIgnoreCase))
                {
                    OpenBbsKomsFile(filePath);
                }
                else
                {
                    Program.ShowErrMsgBox(ResStr(2), MsgBoxButtons.OK);
                }
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                Program.ShowErrMsgBox(MsgBoxButtons.OK);
            }
        }

        /// <summary>
        /// This is a property rather than a cached field, so each access runs a new GetMcList
        /// query; a loop that calls McAccessCheck therefore queries the database once per machine.
        /// </summary>
        private static List<MachineInfo> dbMcList { get { return Program.DbManager.GetMcList(false, true, false, false, true); } }

        private static void OpenBbs(string filePath)
        {
            var config = new BbsShareConfig();
            config.Read(filePath);
            OpenPlugin(config);
        }

        /// <summary>
        /// A false result from Read leads to Program.ThrowException before anything is shown on the
        /// UI thread.
        /// </summary>
        private static void OpenHistoryDataSearch(string filePath)
        {
            var config = new HistoryDataShareConfig();
            if (config.Read(filePath).Not())
                Program.ThrowException();
            Program.MainForm.Invoke(new System.Action(() => Forms.HistoryDataSearchForm.Show(config)));
        }

        /// <summary>
        /// This overload leaves reading the file to the plugin manager, keyed by the GUID from the
        /// first read; the other overload passes a config already read here.
        /// </summary>
        private static void OpenPlugin(string configGuid, string filePath)
        {
            Program.MainForm.Invoke(new System.Action(() => Program.PluginMng.ReadAndOpenFromShareConfig(configGuid, filePath)));
        }

        private static void OpenPlugin(DataShareConfigBase config)
        {
            Program.MainForm.Invoke(new System.Action(() => Program.PluginMng.OpenFromShareConfig(config)));
        }

        /// <summary>
        /// Only the URL from the .koms file carries over into the new BbsShareConfig, which then
        /// follows the same plugin path as a .komv BBS share.
        /// </summary>
        private static void OpenBbsKomsFile(string filePath)
        {
            var config = new ShareKomsFile();
            if (config.Read(filePath).Not())
                Program.ThrowException();
            OpenPlugin(new BbsShareConfig { Url = config.Url });
        }

        /// <summary>
        /// Uses only the first saved McId, matched against the database list with ordinal,
        /// case-sensitive string equality; an empty McIds list makes First() throw. The load
        /// settings start from the program's edited LoadResultConfig rather than the share file,
        /// and the target is a new MachineInfo filled by CopyFrom instead of the list entry itself.
        /// </summary>
        private static void OpenCutResult(string filePath)
        {
            var config = new CutResultFormShareConfig();
            config.Read(filePath);
            var mc = dbMcList.FirstOrDefault(x => x.McId.Equals(config.McIds.First()));
            if (mc == null)
                Program.ThrowException(ResStr(1));

            var loadResult = new LoadResult();
            loadResult.Config.CopyFrom(Program.EditedConfig.LoadResultConfig);
            var tmpMc = new MachineInfo();
            tmpMc.CopyFrom(mc);
            loadResult.Config.TargetMc = tmpMc;
            //↑日常的な運用で納得がいかないときがあったので
            Program.MainForm.Invoke(new System.Action(() =>
            {
                CutResultMixin.Show(new CutResult(loadResult), config);
            }));
        }

        /// <summary>
        /// Fetches the database machine ids and passes them, together with the requested ids, to
        /// ShareFileMngLib.McAccessCheck.
        /// </summary>
        static void McAccessCheck(params string[] mcids)
        {
            var dbMcIds = dbMcList.ToList(x => x.McId);
            ShareFileMngLib.McAccessCheck(mcids, dbMcIds, true);
        }

        private static void OpenLoadEqualize(string filePath)
        {
            // Next issue: LoadEqualizeShareConfig (in CutResultFormShareConfig.cs of this folder, out of the build) reads
            // CutResultGraphDisplayItem and PrgSpan as child configs, and LoadEqualizeForm has no SetConfigFromShareConfig/SetHighLight yet
            ThrowNotSupported();
            // var config = new LoadEqualizeShareConfig();
            // config.Read(filePath);
            // Program.MainForm.Invoke(new System.Action(() =>
            // {
            // var frm = new LoadEqualizeForm(config.PathIndex);
            // // Runs on the UI thread after the form is built; if the check throws, the form is
            // // never added.
            // McAccessCheck(config.McId);
            // var mc = dbMcList.FirstOrDefault(x => x.McId.Equals(config.McId));
            // // Loading stays true from here until the Shown handler finishes, covering config
            // // setup, highlighting and the optional recalculation.
            // frm.Loading = true;
            // frm.SetConfigFromShareConfig(config, mc);
            // // Highlighting and recalculation wait for Shown, so they run only once the form is
            // // actually displayed.
            // EventHandler es = (o, v) =>
            // {
            // frm.SetHighLight(config);
            // if (config.Calculated)
            // frm.CalcProgram();
            // frm.Loading = false;
            // };
            // frm.Shown += es;
            // Program.AddChildForm(frm);
            // }));
        }

        /// <summary>
        /// When the plugin manager lacks overlay support, ThrowNotSupported is called before the
        /// file is read; otherwise the target machine goes through the access check before the
        /// plugin opens.
        /// </summary>
        private static void OpenOverlayForm(string filePath)
        {
            if (!Program.PluginMng.CutResultOverlaySupport)
                ThrowNotSupported();
            var config = new CutResultOverlayShareConfig();
            config.Read(filePath);
            McAccessCheck(config.Config.TargetMc.McId);
            OpenPlugin(config);
        }


        /// <summary>
        /// The target machine must be in the database list, and each added machine goes through
        /// McAccessCheck. Settings come from the saved LoadConfig, but the target is replaced by a
        /// clone of the database entry and the graph type is forced to Sequencial whatever was
        /// saved.
        /// </summary>
        private static void OpenTimeChart(string filePath)
        {
            var config = new TimeChartShareConfig();
            config.Read(filePath);
            var mc = dbMcList.FirstOrDefault(x => x.McId.Equals(config.LoadConfig.TargetMc.McId));
            if (mc == null)
                Program.ThrowException(ResStr(5));

            foreach (var tmpMc in config.LoadConfig.AddMcList)
            {
                McAccessCheck(tmpMc.McId);
            }

            var loadResult = new LoadResult();
            loadResult.Config.CopyFrom(config.LoadConfig);
            loadResult.Config.TargetMc = (MachineInfo)mc.Clone();    //更新があったときに履歴ファイルに書き込まないようにする
            loadResult.Config.GraphType = GalleVio.LoadViews.LoadGraphType.Sequencial;

            Program.MainForm.Invoke(new System.Action(() =>
            {
                LoadResultForms.LoadResultFormSeq.ShowAndDraw(loadResult, false);
            }));

        }

        private static void OpenMakerChat(string filePath)
        {
            var config = new MakerChatShareConfig();
            config.Read(filePath);
            OpenPlugin(config);
        }

        /// <summary>
        /// Reuses the Seq of an open McOperationViewForm when there is one, otherwise builds a new
        /// OperationViewSeq; the form is activated before the config is applied and shown on the UI
        /// thread.
        /// </summary>
        private static void OpenRealtimeOperatingStatus(string filePath)
        {
            var config = new RealtimeOperatingStatusShareConfig();
            config.Read(filePath);
            var existForm = Program.MainForm.GetMdiChild<McOperationViews.McOperationViewForm>();
            var seq = existForm?.Seq ?? new McOperationViews.OperationViewSeq(null);

            Program.MainForm.ActivateMdiChild<McOperationViews.McOperationViewForm>();
            Program.MainForm.Invoke(new System.Action(() =>
            {
                seq.SetConfigFromShare(config);
                seq.Show();
            }));
        }

        private static void OpenMachineInfo(string filePath)
        {
            var config = new MachineInfoShareConfig();
            config.Read(filePath);
            // If ActivateMdiChild reports an existing McInfoViewForm, that form redraws with the
            // shared McIds; otherwise a new form gets the ids and is added as a child.
            Program.MainForm.Invoke(new System.Action(() =>
            {
                if (Program.MainForm.ActivateMdiChild<McInfoViewForm>())
                {
                    Program.MainForm.GetMdiChild<McInfoViewForm>().Draw(config.McIds);
                }
                else
                {
                    var frm = new McInfoViewForm();
                    frm.SetMcIdList(config.McIds);
                    Program.AddChildForm(frm);
                }
            }));
        }

        private static void ThrowNotSupported() => Program.ThrowException(ResStr(7));


        /// <summary>
        /// Looks up message text by number under the ShareFileMng name, so ResStr(7) becomes
        /// Program.ResStr.Get("ShareFileMng", 7).
        /// </summary>
        private static string ResStr(int no) => Program.ResStr.Get(nameof(ShareFileMng), no);
    }
}
