/*
 * A dialog that edits the import configuration held by Seq: a target folder, an enabled flag, one
 * CSV column number per column type, and one match string per selected machine. The editor
 * component moves values between the controls and EditedImportConfig through the ConfigToCtl and
 * CtlToConfig handlers, and each control change calls editor.Update. Code that writes
 * EditedImportConfig directly passes doCtlToConfig: false instead. Load runs Seq.Init, then builds
 * both grids, then fills the controls. OK closes only when Seq.CheckConfig passes, and the caller
 * reads the result through GetEditedConfig.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using Common = Ralvero.Common;
using EvlaTix.ScheduleRegistrationPlugin.Properties;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.ScheduleRegistrationPlugin.Forms
{
    public partial class ConfigForm : KmDialogBase
    {
        /// <summary>
        /// Every read and write in this form goes to the instance Seq exposes, so replacing Seq
        /// changes what is being edited.
        /// </summary>
        internal ImportConfig EditedImportConfig => Seq.EditedImportConfig;
        internal ConfigSeq Seq { get; set; } = new ConfigSeq();

        #region Constructor

        public ConfigForm()
        {
            InitializeComponent();
            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            // In design mode the constructor stops here, so the localized texts and grid styling
            // below only apply at runtime.
            if (Program.IsDesignMode) return;

            btnCancel.Text = ResStr(9); //"キャンセル";
            label1.Text = ResStr(10); //"スケジューラーから出力されるCSVを対象設備でフィルターし定期的に取り込みます。";
            bolEnabled.FalseText = ResStr(11); // "無効";
            bolEnabled.TrueText = ResStr(12); // "有効";
            label2.Text = ResStr(13); //"取り込み";
            clmFactory.HeaderText = ResStr(14); //"工場";
            clmBuilding.HeaderText = ResStr(15); //"建屋";
            clmLine.HeaderText = ResStr(16); //"ライン";
            clmMcName.HeaderText = ResStr(17); //"設備名";
            clmMcStr.HeaderText = ResStr(18); //"対応文字列";
            label7.Text = ResStr(19); //"*CSV内の設備列と一致させる文字を入力してください";
            label8.Text = ResStr(20); //"設備対応文字";
            btnMcSelect.Text = ResStr(21); //"設備選択";
            label5.Text = ResStr(22); //"対象設備";
            caption1.Text = ResStr(23); //"設備設定";
            clmClmName.HeaderText = ResStr(24); //"列名";
            clmClmNo.HeaderText = ResStr(25); //"対応列番号";
            label4.Text = ResStr(26); //"*CSVの行の先頭を1として設定を行ってください";
            label9.Text = ResStr(27); //"CSV列設定";
            label3.Text = ResStr(28); // "対象フォルダ";
            btnHistory.Text = ResStr(29); // "取り込み履歴の確認";

            this.Text = ResStr(30); // "スケジューラー連携";

            dgvClmConfig.AlternatingRowsDefaultCellStyle.BackColor = Color.Empty;
            dgvMcStr.AlternatingRowsDefaultCellStyle.BackColor = Color.Empty;
            dgvClmConfig.AlternatingRowsDefaultCellStyle.ForeColor = Color.Empty;
            dgvMcStr.AlternatingRowsDefaultCellStyle.ForeColor = Color.Empty;
            // The two editable columns get a white background and a foreground from BackToFore on
            // that colour, while alternating-row colours are cleared above.
            InputColumns.ForEach(c =>
            {
                c.DefaultCellStyle.BackColor = Color.White;
                c.DefaultCellStyle.ForeColor = c.DefaultCellStyle.BackColor.BackToFore();
            });
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            // Ending any open cell edit and updating the editor first lets CheckConfigEdited see
            // the latest input; answering anything but OK to the prompt keeps the dialog open.
            DgvEndEdit();
            editor.Update();
            if (Seq.CheckConfigEdited() && MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.QuestionOkCancel).IsNotOk())
                return;
            DialogResult = DialogResult.Cancel;
        }

        private void MainForm_Load(object sender, EventArgs e)
        {
            try
            {
                Skin.Progress(ResStr(3), () =>
                {
                    Seq.Init();
                });
                // The grids are built after Seq.Init because DrawMcDgv reads Seq.Mcs and
                // TargetMcs, and before editor.Update because ConfigToCtl only fills rows that
                // already exist. Any exception records the error, shows its message and cancels
                // the dialog.
                ClmNumDgvInit();
                DrawMcDgv();
                editor.Update(doCtlToConfig: false);
                TopMost = true;
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                MsgBox.Show(ResStr(4).FormatStr(ex.Message), ResStr(5));
                DialogResult = DialogResult.Cancel;
            }
        }

        internal ImportConfig GetEditedConfig()
        {
            // The caller gets a separate object filled by CopyFrom, not the instance the form
            // keeps editing.
            var result = new ImportConfig();
            result.CopyFrom(EditedImportConfig);
            return result;
        }

        /// <summary>
        /// A new list is built on each access.
        /// </summary>
        List<DataGridViewColumn> InputColumns => new List<DataGridViewColumn>()
        {
            clmMcStr, clmClmNo,
        };

        private void ClmNumDgvInit()
        {
            var all = CsvColumnTypeMixin.GetAll();
            dgvClmConfig.RowCount = all.Count;
            for (int i = 0; i < all.Count; i++)
            {
                var type = all[i];
                dgvClmConfig[clmClmName, i].Value = type.Name();
                // The row Tag holds the CsvColumnType, which ConfigToCtl and CtlToConfig use as
                // the key into CsvClmNos.
                dgvClmConfig.Rows[i].Tag = type;
            }
            dgvClmConfig.ResizeAutoHeight();
        }

        private void btnHistory_Click(object sender, EventArgs e)
        {
            new HistoryForm().ShowDialogAndDispose(this);
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            DgvEndEdit();
            editor.Update();
            var r = Seq.CheckConfig();
            var ok = r.ok;
            var msgs = r.msgs;
            if (ok.Not())
            {
                // Each failure message is formatted with ResStr(6), the results are joined with
                // newlines and shown inside ResStr(7), and the dialog stays open.
                var msgs2 = msgs.Select(x => ResStr(6).FormatStr(x)).JoinStr("\n");
                MsgBox.Show(ResStr(7).FormatStr(msgs2));
                return;
            }
            DialogResult = DialogResult.OK;
        }

        private void Draw()
        {
            // The whole settings panel is hidden while importing is disabled.
            pnlConfig.Visible = EditedImportConfig.Enabled;
            lblMcCount.Text = ResStr(8).FormatStr(EditedImportConfig.TargetMcs.Count);
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            txtTargetPath.Text = EditedImportConfig.TargetFolder;
            bolEnabled.Value = EditedImportConfig.Enabled;

            for (int i = 0; i < dgvClmConfig.RowCount; i++)
            {
                var type = dgvClmConfig.Rows[i].TagOrDefault<CsvColumnType>();
                // CsvClmNos is zero-based but shown one-based, so a stored 2 appears as 3, with
                // ImportConfig.ClmNoRange passed as the range.
                dgvClmConfig[clmClmNo, i].AsNumeric().SetValue(EditedImportConfig.CsvClmNos[type] + 1, ImportConfig.ClmNoRange);
            }
            for (int i = 0; i < dgvMcStr.RowCount; i++)
            {
                // The row Tag holds the McId set by DrawMcDgv.
                var mcId = dgvMcStr.Rows[i].TagOrDefault<string>();
                dgvMcStr[clmMcStr, i].Value = EditedImportConfig.McMatchStrs[mcId];
            }
            Draw();
        }


        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            EditedImportConfig.TargetFolder = txtTargetPath.Text;
            EditedImportConfig.Enabled = bolEnabled.Value;

            for (int i = 0; i < dgvClmConfig.RowCount; i++)
            {
                var type = dgvClmConfig.Rows[i].TagOrDefault<CsvColumnType>();
                // This reverses the display offset: a cell showing 3 is stored as 2, and
                // GetValue(0) makes an empty cell become -1.
                EditedImportConfig.CsvClmNos[type] = dgvClmConfig[clmClmNo, i].AsNumeric().GetValue(0) - 1;
            }
            for (int i = 0; i < dgvMcStr.RowCount; i++)
            {
                var mcId = dgvMcStr.Rows[i].TagOrDefault<string>();
                // An empty cell is stored as an empty string rather than null.
                EditedImportConfig.McMatchStrs[mcId] = dgvMcStr[clmMcStr, i].Value?.ToString() ?? "";
            }
        }
        private void DgvEndEdit()
        {
            dgvClmConfig.EndEdit();
            dgvMcStr.EndEdit();
        }

        private void DrawMcDgv()
        {
            // Rows follow TargetMcs order, and each id is resolved with First against Seq.Mcs,
            // which throws if the id is not there.
            dgvMcStr.RowCount = EditedImportConfig.TargetMcs.Count;

            var mcs = EditedImportConfig.TargetMcs.Select(x => Seq.Mcs.First(y => y.McId == x)).ToList();
            for (int i = 0; i < dgvMcStr.RowCount; i++)
            {
                var mc = mcs[i];
                dgvMcStr.Rows[i].Tag = mc.McId;
                dgvMcStr[clmFactory, i].Value = mc.Factory;
                dgvMcStr[clmBuilding, i].Value = mc.Building;
                dgvMcStr[clmLine, i].Value = mc.LineName;
                dgvMcStr[clmMcName, i].Value = mc.Name;
            }
        }

        private void btnSelectFolder_Click(object sender, EventArgs e)
        {
            var n = Common.Utils.SelectFolder2(this, EditedImportConfig.TargetFolder);
            // A null or empty result leaves the config unchanged. Otherwise the path goes straight
            // into the config, and the controls are refreshed from it.
            if (n.IsNullOrEmpty())
                return;
            EditedImportConfig.TargetFolder = n;
            editor.Update(doCtlToConfig: false);
        }

        /// <summary>
        /// This handler is wired to bolEnabled.ValueChanged and txtTargetPath.Validated, while
        /// dgv_CellEndEdit is wired to both grids.
        /// </summary>
        private void ctrl_change(object sender, EventArgs e)
        {
            editor.Update();
        }

        private void dgv_CellEndEdit(object sender, DataGridViewCellEventArgs e)
        {
            editor.Update();
        }

        private void btnMcSelect_Click(object sender, EventArgs e)
        {
            var mcs = EditedImportConfig.TargetMcs.Select(x => Seq.Mcs.First(y => y.McId == x)).ToList();
            var selectMcInfos = Seq.Mcs.SelectItems(this, mcs, false);
            // An empty selection returns without changes, so the machine list cannot be cleared
            // through this dialog.
            if (selectMcInfos.Count <= 0) return;

            selectMcInfos.Sort((x, y) => MachineInfoKey.GetSortComparison(false).Invoke(x, y));

            EditedImportConfig.TargetMcs = selectMcInfos.Select(x => x.McId).ToList();

            // McMatchStrs is rebuilt for the new selection. Strings for kept machines are kept,
            // new machines get an empty string, and dropped machines lose theirs. For example,
            // {A:"x", B:"y"} with B and C selected becomes {B:"y", C:""}.
            var dic = new Dictionary<string, string>();
            foreach (var item in selectMcInfos)
            {
                if (EditedImportConfig.McMatchStrs.TryGetValue(item.McId, out var v))
                    dic.Add(item.McId, v);
                else
                    dic.Add(item.McId, "");
            }
            EditedImportConfig.McMatchStrs = dic;
            // The rows are rebuilt before the editor update so that ConfigToCtl finds a tagged row
            // for each selected machine.
            DrawMcDgv();
            editor.Update(doCtlToConfig: false);
        }

        #endregion

        #region Static

        static string ResStr(int no)
        {
            // Texts come from the shared resource table under the "ConfigForm" section, keyed by
            // number.
            return ViewerPlugin.ResStr.Get("ConfigForm", no);
        }

        #endregion
    }
}
