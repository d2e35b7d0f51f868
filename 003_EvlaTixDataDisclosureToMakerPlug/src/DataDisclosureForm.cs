/*
 * A dialog lists makers in a grid, each row with a share checkbox, the maker name and whether an
 * account exists, plus an optional checkbox that turns off sharing for every maker. The
 * constructor fills labels and headers from indexed resource strings and the titles held by the
 * sequence object. The editor component's ConfigToCtl and CtlToConfig events both go through a
 * flow that binds grid cells and the all-off checkbox to that sequence. Grid clicks and checkbox
 * changes call the editor's Update. OK uploads the sequence and closes; Cancel only closes.
 */
using System;
using System.Linq.Expressions;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using Ralvero.Common.UI;
using GalleVio.ServiceArgses;
using Ralvero.Common.Data;

namespace EvlaTix.DataDisclosureToMakerPlugin {
    internal partial class DataDisclosureForm : KmDialogBase {

        /// <summary>
        /// Assigned once in the constructor and read by every handler and by Flow.
        /// </summary>
        private DataDisclosureSeq Seq {
            get;
        }

        public DataDisclosureForm(DataDisclosureSeq seq) : base() {
            this.InitializeComponent();
            // In design mode the constructor stops here, so Seq stays unset and no resource text
            // is loaded.
            if (ViewerPluginBase.Program.IsDesignMode) { 
                return;
            }
            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();
            this.ExInfo.UsageHistorySupport = true;
            //
            this.Seq = seq;
            this.lblTitle.Text = this.Text = this.Seq.Title;
            this.ExInfo.TextJp = this.Seq.TitleJp;
            this.capDescription.Text = string.Format(DataDisclosureForm.ResStr(1), this.Seq.MakerType);
            this.lblDescription.Text = string.Format(DataDisclosureForm.ResStr(2), this.Seq.MakerType, this.Seq.DataDescription);
            this.capInfo.Text = string.Format(DataDisclosureForm.ResStr(3), this.Seq.MakerType);
            this.lblInfo.Text = string.Format(DataDisclosureForm.ResStr(4), this.Seq.MakerType, this.Seq.MakerType);
            this.colDisclosure.HeaderText = DataDisclosureForm.ResStr(7);
            this.colName.HeaderText = DataDisclosureForm.ResStr(8);
            this.colAccountExists.HeaderText = DataDisclosureForm.ResStr(9);
            this.btnCancel.Text = DataDisclosureForm.ResStr(10);
            this.chkAllOff.Text = DataDisclosureForm.ResStr(11);
            // The all-off panel appears only when the sequence supports it; Flow also ignores
            // AllOff otherwise.
            this.pnlAllOff.Visible = this.Seq.AllOffSupport;
            //
            this.editor.Update(false);
        }

        private void btnCancel_Click(object sender, EventArgs e) {
            this.Close();
        }

        private void btnOk_Click(object sender, EventArgs e) {
            // Close runs only after Upload returns, so an exception from Upload leaves the dialog
            // open.
            this.Seq.Upload();
            this.Close();
        }

        /// <summary>
        /// A new flow is built on every access, so each editor event binds against the rows the
        /// grid holds at that moment.
        /// </summary>
        private EditorFlow<DataDisclosureSeq> Flow {
            get {
                var ret = new EditorFlow<DataDisclosureSeq>(this.Seq);
                ret.Add(
                    () => {
                        // グリッド関係構築
                        this.dgvInfos.RefreshRows(
                            this.Seq.Infos.Items,
                            (row, item) => {
                                // Row checkboxes are added to the same flow while the grid is
                                // refreshed, each bound to its item's IsDisclosure.
                                ret.Add(row.Cell(colDisclosure).AsCheckEx(), x => item.IsDisclosure);
                                // 状態更新
                                var allOff = this.Seq.AllOffSupport && this.Seq.AllOff; // 全メーカ非共有指示あり
                                // With AllOffSupport and AllOff both true, allOff is true, so
                                // disclosure is false even for a checked item: the checkbox is
                                // hidden and both text cells turn gray.
                                var disclosure = item.IsDisclosure && allOff.Not(); // 個別に共有指示あり & 全メーカ非共有指示なし
                                // 共有
                                row.Cell(colDisclosure).AsCheckEx().SetHidden(allOff);
                                row.Cell(colDisclosure).Style.SetBackColors(System.Drawing.Color.Empty);
                                // メーカ名
                                row.Cell(colName).Value = item.MakerName.Current;
                                row.Cell(colName).Style.SetForeColors(disclosure ? Gui.TextColor : Gui.GrayTextColor);
                                // アカウント
                                row.Cell(colAccountExists).Value = item.MakerAccountExists ? DataDisclosureForm.ResStr(5) : DataDisclosureForm.ResStr(6);
                                row.Cell(colAccountExists).Style.SetForeColors(disclosure ? Gui.TextColor : Gui.GrayTextColor);
                            }
                        );
                    }
                );
                // チェックボックスは更新処理の外に配置
                ret.Add(this.chkAllOff, x => x.AllOff); // 全メーカ非共有
                return ret;
            }
        }

        private void editor_ConfigToCtl(object sender, EventArgs e) {
            this.Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e) {
            this.Flow.CtlToConfig();
        }

        /// <summary>
        /// A click that toggles a share checkbox reaches the editor through this Update call.
        /// </summary>
        private void dgvInfos_CellClick(object sender, DataGridViewCellEventArgs e) {
            this.editor.Update();
        }

        /// <summary>
        /// Strings are looked up under the form's name by index.
        /// </summary>
        private static string ResStr(int no) {
            return ViewerPlugin.ResStr.Get("DataDisclosureForm", no);
        }

        private void ctl_Changed(object sender, EventArgs e) {
            this.editor.Update();
        }

        protected override void Dispose(bool disposing) {
            if (disposing && (this.components != null)) {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
