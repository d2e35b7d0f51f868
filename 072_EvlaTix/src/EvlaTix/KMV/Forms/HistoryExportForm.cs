/*
 * Dialog for editing a HistoryExportConfig: the output directory, which export types are enabled,
 * normal or custom output, queuing or cancelling one-off manual exports, and a newest-first log of
 * past exports. Load subscribes to the shared ExportSeq, hands Config to the custom-export control
 * and runs a first editor update. The editor's CtlToConfig handler copies the check boxes and the
 * mode switch into Config, and its AfterUpdate handler redraws through Draw. Draw also runs on
 * every ExportSeq state change. FormClosed undoes the subscription and terminates the custom
 * control, so both last exactly as long as the form.
 */
using Ralvero.Common;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Enums;
using EvlaTix.KMV.HistoryExports;
using EvlaTix.KMV.Properties;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib;
using Ralvero.Common.Data;
using System.Linq;
using Action = System.Action;

namespace EvlaTix.KMV.Forms
{
    public partial class HistoryExportForm : KmDialogBase
    {
        /// <summary>
        /// Log dates earlier than this show as blank, so an unset start or end date such as
        /// DateTime.MinValue displays as an empty cell.
        /// </summary>
        private readonly DateTime ValidDate = new DateTime(2016, 1, 1);
        /// <summary>
        /// Button images for the export-now column: the inverted icon when the type can be queued,
        /// the disabled-looking one while it is already in ManualExportItems.
        /// </summary>
        private readonly Bitmap ManualExportEnableImg = (Properties.Resources.Excel20).Invert();
        private readonly Bitmap ManualExportDisableImg = (Properties.Resources.Excel20).ToDisabled(1);

        /// <summary>
        /// Kept out of designer serialization and the property grid; ShowConfig replaces it with a
        /// clone before the form is shown.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public HistoryExportConfig Config { get; set; } = new HistoryExportConfig();

        public HistoryExportForm()
        {
            InitializeComponent();

            this.RefreshTabIndex();
            this.ChangeFont();
            Gui.Init(this);

            
            ExInfo.UsageHistorySupport = true;
            
            this.txtOutDir.ForeColor = Gui.TextColor;
            // Designer texts are overwritten with numbered strings looked up under this form's
            // name; numbers 16, 17 and 22 to 26 are used later for log cells and messages.
            this.btnCancel.Text = ResStr(2);
            this.label1.Text = ResStr(3);
            this.caption1.Text = ResStr(5);
            clmOut.HeaderText = ResStr(6);
            clmDataName.HeaderText = ResStr(7);
            clmFileName.HeaderText = ResStr(8);
            this.dataGridViewTextBoxColumn1.HeaderText = ResStr(9);
            this.dataGridViewTextBoxColumn2.HeaderText = ResStr(10);
            this.Text = ResStr(11);
            this.caption2.Text = ResStr(12);
            clmDate.HeaderText = ResStr(13);
            clmType.HeaderText = ResStr(14);
            clmOutputName.HeaderText = ResStr(15);
            clmOutSpan.HeaderText = ResStr(18);
            clmOutputStart.HeaderText = ResStr(19);
            clmOutputEnd.HeaderText = ResStr(20);
            clmInfo.HeaderText = ResStr(21);
            clmExportNow.ToolTipText = ResStr(27);
            clmIsManualOutput.HeaderText = ResStr(28);
            this.label3.Text = ResStr(29);
            this.bolCustom.FalseText = ResStr(30);
            this.bolCustom.TrueText = ResStr(31);

            this.label2.Text = ResStr(32);
        }

        /// <summary>Edits a copy of the history export's settings; OK keeps the copy and writes it</summary>
        public static void ShowConfig()
        {
            using (var form = new HistoryExportForm { Config = Program.HistoryExportConfig.CloneAndCast() })
            {
                // The using block disposes the form on every path; the shared config is touched
                // only on OK.
                if (form.ShowDialog(Program.MainForm) != DialogResult.OK) return;
                Program.HistoryExportConfig.CopyFrom(form.Config);
                Program.HistoryExportConfig.LockWrite();
            }
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.OK;
        }

        private void dgvData_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            // Header cells have negative indices; the Updating check keeps a value set during an
            // update from starting another Update.
            if (e.RowIndex < 0 || e.ColumnIndex < 0 || editor.Updating)
            {
                return;
            }
            editor.Update();
        }

        private void bolCustom_ValueChanged(object sender, EventArgs e)
        {
            editor.Update();
        }

        void Draw()
        {
            // Invoke runs the delegate on the thread that owns the form, so Draw can be called
            // from the ExportSeq StateChanged handler.
            Invoke(new Action(() =>
            {
                this.bolCustom.Value = Config.Custom.Enabled;
                // The normal panel and the custom control fill the same area; exactly one of them
                // is visible.
                this.pnlNormalExport.Visible = Config.Custom.Enabled.Not();
                this.ctrlCustomExprt.Visible = Config.Custom.Enabled;
                this.txtOutDir.Text = Config.OutputDirectory;
                var items = HistoryExportTypeMixin.GetAll();

                var manualExport = Program.ExportSeq.ManualExportItems;

                // One row per export type in GetAll order; dgvData_CellContentClick depends on the
                // same row-to-type mapping.
                this.dgvData.RowCount = items.Count;
                for (int i = 0; i < items.Count; i++)
                {
                    var type = items[i];
                    this.dgvData[clmDataName, i].Value = type.Name();
                    this.dgvData[clmFileName, i].Value = type.FileName();
                    this.dgvData[clmOut, i].AsCheckEx().AllSelectMenuUse = true;
                    this.dgvData[clmOutSpan, i].Value = type.OutPutSpanStr();
                    this.dgvData.Rows[i].Tag = type;

                    this.dgvData[clmOut, i].AsCheckEx().Value = Config.Infos[type].Enabled;

                    // A type already queued for manual export gets the disabled image and a
                    // disabled button.
                    this.dgvData[clmExportNow, i].AsButtonEx().Image = manualExport.Keys.Any(type) ? ManualExportDisableImg : ManualExportEnableImg;
                    this.dgvData[clmExportNow, i].AsButtonEx().Enabled = manualExport.Keys.Any(type).Not();
                }
                this.dgvData.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
            }));


            Invoke(new Action(() =>
            {
                DrawHistoryLog();
            }));
        }

        private void DrawHistoryLog()
        {
            var infos = Program.HistoryExportDb.GetAll();
            // Comparing y to x sorts descending, so the newest export is the first row.
            infos.Sort((x, y) => y.OutPutDate.CompareTo(x.OutPutDate));

            this.dgvExportLog.RowCount = infos.Count;
            for (int i = 0; i < infos.Count; i++)
            {
                var info = infos[i];
                this.dgvExportLog[clmDate, i].Value = info.OutPutDate.DateTime;
                // The flag is stored as an integer; only 1 marks a manual export, any other value
                // leaves the cell empty.
                this.dgvExportLog[clmIsManualOutput, i].Value = info.IsManualOutput == 1 ? ResStr(22) : "";
                this.dgvExportLog[clmType, i].Value = info.ExportType.Name();
                this.dgvExportLog[clmOutputName, i].Value = info.OutputFileName;
                this.dgvExportLog[clmOutputStart, i].Value = info.StartDate < ValidDate ? "" : info.StartDate.ToYYYYMMDD(false);
                this.dgvExportLog[clmOutputEnd, i].Value = info.EndDate < ValidDate ? "" : info.EndDate.ToYYYYMMDD(false);
                // NoneData of 1 selects message 16, any other value message 17.
                this.dgvExportLog[clmInfo, i].Value = info.NoneData == 1 ? ResStr(16) : ResStr(17);
            }
            this.dgvExportLog.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {

        }

        

        /// <summary>
        /// Each row's Tag gives the type used as the key into Config.Infos; a check cell with no
        /// value reads as false.
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Config.Custom.Enabled = this.bolCustom.Value;

            for (int i = 0; i < this.dgvData.RowCount; i++)
            {
                var type = this.dgvData.Rows[i].TagOrDefault<HistoryExportType>();
                Config.Infos[type].Enabled =
                    this.dgvData[clmOut, i].AsCheckEx().GetValue<bool>(false);
            }
        }

        private void editor_AfterUpdate(object sender, EventArgs e)
        {
            Draw();
        }

        /// <summary>
        /// Runs after ShowConfig's initializer has set Config, so the custom control is initialised
        /// with the clone rather than the default instance.
        /// </summary>
        private void HistoryExportForm_Load(object sender, EventArgs e)
        {
            Program.ExportSeq.StateChanged += OnSeqStateChanged;
            this.ctrlCustomExprt.Init(Config);
            this.editor.Update(false);
        }

        /// <summary>
        /// The handler is removed from the program-wide ExportSeq so it stops calling Draw after
        /// the form closes.
        /// </summary>
        private void HistoryExportForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            Program.ExportSeq.StateChanged -= OnSeqStateChanged;
            this.ctrlCustomExprt.Term();
        }

        private void OnSeqStateChanged(object sender, EventArgs e)
        {
            Draw();
        }

        private void btnEditOutDir_Click(object sender, EventArgs e)
        {
            // A cancelled or empty folder choice leaves the output directory unchanged.
            var dir = Utils.SelectFolder2(this, Config.OutputDirectory);
            if (dir.IsNullOrEmpty())
            {
                return;
            }
            Config.OutputDirectory = dir;
            this.editor.Update(false);
        }

        private void dgvData_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0)
            {
                return;
            }
            // The row index maps back to a type through GetAll, matching the order Draw used to
            // fill the rows.
            var type = HistoryExportTypeMixin.GetAll()[e.RowIndex];
            if (e.ColumnIndex == clmExportNow.Index)
            {

                // For a type already queued, the user is asked whether to remove it; whatever the
                // answer, the method returns without opening the folder picker.
                if (Program.ExportSeq.ManualExportItems.Keys.Any(type))
                {
                    if (MsgBox.Show(ResStr(23).FormatStr(type.Name()), ResStr(24), MsgBoxButtons.YesNo) == MsgBoxButtons.Yes)
                    {
                        Program.ExportSeq.RemoveManualExportItem(type);
                        Toast.Show(ResStr(25).FormatStr(type.Name()));
                    }
                    return;
                }
                // The picker starts in the last manual output directory, which is replaced below
                // once an item is queued.
                var dir = Utils.SelectFolder2(this, Config.ManualOutputDirectory);
                if (dir.IsNullOrEmpty())
                {
                    return;
                }

                Program.ExportSeq.AddManualExportItem(type, dir);
                Toast.Show(ResStr(26).FormatStr(type.Name()));
                Config.ManualOutputDirectory = dir;
                // Rerunning the editor redraws the grid, so the new item's button switches to its
                // disabled image.
                this.editor.Update();
                
            }
        }
        /// <summary>
        /// Strings are looked up by this form's name together with the given number.
        /// </summary>
        private static string ResStr(int no)
        {
            return Program.ResStr.Get(nameof(HistoryExportForm), no);
        }
    }
}
