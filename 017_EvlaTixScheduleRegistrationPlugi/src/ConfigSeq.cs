/*
 * Editing session for the import settings behind the config dialog. Init loads the machines and
 * the full-access machine IDs from the viewer database. It then copies the plugin's live
 * ImportConfig into a source snapshot and an edited copy, and prunes both to full-access machines.
 * The form edits EditedImportConfig: CheckConfig reports input errors, and CheckConfigEdited
 * compares the edit against the snapshot. ShowForm copies the result into the live config only
 * when the dialog returns OK.
 */
namespace EvlaTix.ScheduleRegistrationPlugin
{
    using System.Collections.Generic;
    using System.Linq;

    using EvlaTix.KMLib;
    using Ralvero.Common.UI;
    using Ralvero.Common.Data;
    using static EvlaTix.ViewerPluginBase.Program;

    internal class ConfigSeq
    {
        #region Public properties

        /// <summary>マシン情報</summary>
        public List<MachineInfo> Mcs { get; private set; } = new List<MachineInfo>();

        /// <summary>すべてのアクセス権を持つ機械IDのリスト</summary>
        public List<string> FullAccessMcIds { get; private set; } = new List<string>();

        /// <summary>ユーザーが編集したデータ</summary>
        internal ImportConfig EditedImportConfig { get; set; } = new ImportConfig();

        /// <summary>初期状態のデータ</summary>
        private ImportConfig SrcImportConfig { get; } = new ImportConfig();

        #endregion

        #region Public Methods

        /// <summary>初期化</summary>
        internal void Init()
        {
            // Order matters: ValidateConfig filters by FullAccessMcIds, which UpdateMcs fills, and
            // works on the copies that InitConfig makes.
            UpdateMcs();
            InitConfig();
            ValidateConfig();
        }

        /// <summary>ConfigForm を開く際に実行して、機械情報を更新する</summary>
        public void UpdateMcs()
        {
            var e = Viewer.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false);
            Mcs = e.Item1;
            // FullAccessMcIds holds only the machines the user has full access to.
            FullAccessMcIds = e.Item2.ToList();
        }

        private void ValidateConfig()
        {
            // Both copies are pruned the same way, so machines dropped here do not by themselves
            // make CheckConfigEdited report an edit.
            SrcImportConfig.ValidateMcConfig(FullAccessMcIds);
            EditedImportConfig.ValidateMcConfig(FullAccessMcIds);
        }

        /// <summary>IConfig編集部分を初期化する</summary>
        public void InitConfig()
        {
            SrcImportConfig.CopyFrom(ViewerPlugin.Config.ImportConfig);
            EditedImportConfig.CopyFrom(SrcImportConfig);
        }

        /// <summary>IConfigが編集されたかどうかを確認する</summary>
        /// <returns>編集されていたらTrue</returns>
        public bool CheckConfigEdited()
        {
            return BoolMixIn.Not(EditedImportConfig.Equals(SrcImportConfig));
        }

        /// <summary>IConfigが正しく設定できているかどうかを確認する</summary>
        /// <returns>正しくない場合はそのエラー</returns>
        public (bool ok, List<string> msgs) CheckConfig()
        {
            var message = new List<string>();

            // A disabled import is accepted with no messages, whatever its other fields hold.
            if (BoolMixIn.Not(EditedImportConfig.Enabled)) { return (true, message); }

            // Each column type needs its own column number: with six types, two of them sharing
            // column 5 give 5 distinct values instead of 6.
            if (CsvColumnTypeMixin.GetAll().Count != EditedImportConfig.CsvClmNos.Values.Distinct().Count())
            {
                message.Add(ResStr(2));
            }

            if (EditedImportConfig.TargetFolder.IsNullOrEmpty())
            {
                message.Add(ResStr(3));
            }
            if (EditedImportConfig.TargetMcs.Count == 0)
            {
                message.Add(ResStr(4));
            }
            // Compares the number of target machines with the number of distinct match strings;
            // for example, three targets with strings A, A and B give 2 and fail.
            if (EditedImportConfig.TargetMcs.Count != EditedImportConfig.McMatchStrs.Values.Distinct().Count())
            {
                message.Add(ResStr(5));
            }
            if (EditedImportConfig.McMatchStrs.Values.Any(x => x.IsNullOrEmpty()))
            {
                message.Add(ResStr(6));
            }

            return (message.Count == 0, message);
        }

        #endregion
        public static void ShowForm()
        {
            var seq = new ConfigSeq();
            var form = new Forms.ConfigForm();
            form.Seq = seq;
            // On a non-OK result the live config is left unchanged and no message is shown.
            if (form.ShowDialogAndDispose(Viewer.MainForm).IsNotOk()) { return; }
            ViewerPlugin.Config.ImportConfig.CopyFrom(form.GetEditedConfig());

            MsgBox.Show(ResStr(1));
        }

        private static string ResStr(int no) =>
            ViewerPlugin.ResStr.Get("ConfigSeq", no);
    }
}
