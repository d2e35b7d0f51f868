/*
 * Shows the custom export entries from Config.Custom in the upper grid and the export history from
 * Program.HistoryExportDb in the lower grid, and lets the user add, edit, delete, enable or queue
 * an entry for immediate export. Every change to Config goes through editor.Update. Its
 * AfterUpdate handler calls Draw, and its CtlToConfig handler copies the checkbox column back into
 * each entry. The shared sequence object from Program.ExportCustomSeq holds the manual export
 * queue: its ManualExportItems decide each row's export-now button, and its StateChanged event
 * also triggers Draw. Init must run before use to hook that event, and Term unhooks it.
 */
namespace EvlaTix.KMV.HistoryExports
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Linq;
    using System.Windows.Forms;
    using Action = System.Action;
    using Ralvero.Common;
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using EvlaTix.KMLib.Controls;
    using EvlaTix.KMV.Enums;
    using EvlaTix.KMV.Properties;
    
    /// <summary>
    /// 連続データExportCustom設定Controlクラスです。
    /// </summary>
    public partial class HistoryExportCustomConfigCtrl : UserControl
    {
        /// <summary>Manualエクスポート有効時のImageです。</summary>
        private readonly Bitmap ManualExportEnableImg = Resources.Excel20.Invert();
        
        /// <summary>Manualエクスポート無効時のImageです。</summary>
        private readonly Bitmap ManualExportDisableImg = Resources.Excel20.ToDisabled(1.0f);

        /// <summary>有効年月日です。</summary>
        private readonly DateTime ValidDate = new DateTime(2016, 1, 1);

        /// <summary>
        /// データです。
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public HistoryExportConfig Config { get; set; } = new HistoryExportConfig();

        #region HistoryExportCustomConfigCtrlコンストラクタ（1/-）
        /// <summary>
        /// 初期化しパラメータの設定を行います。
        /// </summary>
        public HistoryExportCustomConfigCtrl()
        {
            // Must run before the design-mode return so every designer field exists even inside
            // the designer.
            this.InitializeComponent();

            // In the designer the font change, Gui.Init and resource text lookups are skipped,
            // since they go through Program state.
            if (Program.IsDesignMode)
            {
                return;
            }

            this.ChangeFont();
            Gui.Init(this);

            // 文言を設定する。
            this.btnDelete.Text = ResStr(3);
            // Numbers 1 and 2 of this control's resource section are taken by the delete
            // confirmation, so labels start at 3.
            this.btnEdit.Text = ResStr(4);
            this.btnAdd.Text = ResStr(5);
            this.caption1.Text = ResStr(6);
            this.clmOut.HeaderText = ResStr(7);
            this.clmDataName.HeaderText = ResStr(8);
            this.clmOutPath.HeaderText = ResStr(9);
            this.clmColumnNum.HeaderText = ResStr(10);
            this.clmOutSpan.HeaderText = ResStr(11);
            this.clmExportNow.ToolTipText = ResStr(12);
            this.caption2.Text = ResStr(13);
            this.clmDate.HeaderText = ResStr(14);
            this.clmIsManualOutput.HeaderText = ResStr(15);
            this.clmType.HeaderText = ResStr(16);
            this.clmOutputName.HeaderText = ResStr(17);
            this.clmOutputStart.HeaderText = ResStr(18);
            this.clmOutputEnd.HeaderText = ResStr(19);
            this.clmInfo.HeaderText = ResStr(20);
        }
        #endregion

        #region Seq（1/1）
        /// <summary>
        /// シーケンス制御です。
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public HistoryExportCustomSeq Seq => Program.ExportCustomSeq;
        #endregion

        #region Initメソッド（1/-）
        /// <summary>
        /// 初期化します。
        /// </summary>
        /// <param name="config">設定情報。</param>
        public void Init(HistoryExportConfig config)
        {
            // Each call adds another handler, so Init is meant to be paired with exactly one Term
            // call.
            this.Seq.StateChanged += this.OnSeqStateChanged;

            // The config is replaced before the update so the redraw reads the new entries.
            this.Config = config;
            this.editor.Update(false);
        }
        #endregion

        #region Termメソッド（1/1）
        /// <summary>
        /// 終了処理を行います。
        /// </summary>
        public void Term()
        {
            this.Seq.StateChanged -= this.OnSeqStateChanged;
        }
        #endregion

        #region OnSeqStateChangedメソッド（1/1）
        /// <summary>状態遷移イベントです。</summary>
        /// <param name="sender">インスタンス</param>
        /// <param name="e">イベント引数</param>
        private void OnSeqStateChanged(object sender, EventArgs e)
        {
            // Draw runs its work through Invoke, so this handler can be raised from whatever
            // thread changes the sequence state.
            this.Draw();
        }
        #endregion

        #region btnAdd_Clickメソッド（1/1）
        /// <summary>追加ボタン押下時処理です。</summary>
        /// <param name="sender">インスタンス</param>
        /// <param name="e">イベント引数</param>
        private void btnAdd_Click(object sender, EventArgs e)
        {
            // The new entry only appears once the editor update triggers Draw through AfterUpdate.
            this.Config.Custom.Add();

            this.editor.Update(false);
        }
        #endregion

        #region btnEdit_Clickメソッド（1/1）
        /// <summary>編集ボタン押下時処理です。</summary>
        /// <param name="sender">インスタンス</param>
        /// <param name="e">イベント引数</param>
        private void btnEdit_Click(object sender, EventArgs e)
        {
            // Draw enables this button only while a grid cell is selected; the check also covers
            // PerformClick from a double-click.
            if (!this.btnEdit.Enabled)
            {
                return;
            }

            // With no selected cell this throws the cancel exception and the handler stops here.
            var info = this.SelectedInfoOrCancel();
            this.Config.Custom.Edit(info);

            this.editor.Update(false);
        }
        #endregion

        #region btnDelete_Clickメソッド（1/1）
        /// <summary>削除ボタン押下時処理です。</summary>
        /// <param name="sender">インスタンス</param>
        /// <param name="e">イベント引数</param>
        private void btnDelete_Click(object sender, EventArgs e)
        {
            var info = this.SelectedInfoOrCancel();

            // Shows the entry's output file name in the confirmation; any answer other than OK
            // throws the cancel exception, so nothing below runs.
            MsgBox.Show(ResStr(1).FormatStr(info.OutputFileName), ResStr(2), MsgBoxButtons.OkNg).IfNotOkThenCancel();

            // Manualエクスポート待ちリストから削除
            this.Seq.RemoveManualExportItem(info);

            // The entry is taken out of the manual export queue first, so the queue no longer
            // holds an entry that the config has dropped.
            this.Config.Custom.Delete(info);
            this.editor.Update(false);
        }
        #endregion

        #region dgvData_DoubleClickメソッド（1/1）
        /// <summary>データ部ダブルクリック時処理です。</summary>
        /// <param name="sender">インスタンス</param>
        /// <param name="e">イベント引数</param>
        private void dgvData_DoubleClick(object sender, EventArgs e)
        {
            // 選択Cell調査
            var cell = this.dgvData.SelectedCells.ToList().FirstOrDefault();
            // A double-click with no selected cell does nothing.
            if (cell is null)
            {
                return;
            }

            // チェックボックス、ボタン以外
            if (cell.ColumnIndex.EqualsAny(this.clmOut.Index, this.clmExportNow.Index))
            {
                // Double-clicks on the checkbox or export-now column must not also open the edit
                // dialog.
                return;
            }

            this.btnEdit.PerformClick();
        }
        #endregion

        #region SelectedInfoOrCancelメソッド（1/1）
        /// <summary>選択情報を返します。もしくはキャンセル例外を発生します。</summary>
        /// <returns>選択情報。</returns>
        private ExportCustomInfo SelectedInfoOrCancel()
        {
            var cell = this.dgvData.SelectedCells.ToList().FirstOrDefault();
            if (cell is null)
            {
                // After the cancel exception the row lookup below is never reached with a null
                // cell.
                Program.ThrowCancel();
            }

            // The row's Tag holds its entry; a row without one yields the default value.
            return this.dgvData.Rows[cell.RowIndex].TagOrDefault<ExportCustomInfo>();
        }
        #endregion

        #region dgvData_CellValueChangedメソッド（1/1）
        /// <summary>セル値変更時処理です。</summary>
        /// <param name="sender">インスタンス</param>
        /// <param name="e">イベント引数</param>
        private void dgvData_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            // Editorで省略処理を行っているときは制御しない
            if (e.RowIndex < 0 || e.ColumnIndex < 0 || this.editor.Updating)
            {
                // Header cells report negative indexes. Changes made while the editor is already
                // updating, such as cell writes during its redraw, are skipped so that one update
                // does not start another.
                return;
            }

            // 再表示and更新
            this.editor.Update();
        }
        #endregion

        #region Drawメソッド（1/2）
        /// <summary>
        /// 表示を行います。
        /// </summary>
        private void Draw()
        {
            // The data grid and the history grid are refreshed in two separate UI-thread calls,
            // the data grid first.
            this.Invoke(new Action(() =>
            {
                #region Exportエリア表示
                // The keys of this map are the entries waiting for manual export.
                var items = this.Seq.ManualExportItems;
                this.dgvData.RefreshRows(
                    this.Config.Custom.CustomInfos,
                    (row, item) =>
                    {
                        // Enabled drives the checkbox; unchecking it takes effect when CtlToConfig
                        // copies the value back.
                        row.Cell(this.clmOut).AsCheckEx().AllSelectMenuUse = true;
                        row.Cell(this.clmOut).AsCheckEx().Value = item.Enabled;
                        row.Cell(this.clmDataName).Value = item.DataName;
                        row.Cell(this.clmOutPath).Value = item.OutputFileName;
                        row.Cell(this.clmColumnNum).Value = item.OutColumnNum;
                        row.Cell(this.clmOutSpan).Value = item.TargetType.OutPutSpanStr();

                        // Manual出力ボタンの状態を処理します。
                        row.Cell(this.clmExportNow).AsButtonEx().Image = items.Keys.Any(item) ? this.ManualExportDisableImg : this.ManualExportEnableImg;
                        // A queued entry gets the disabled image and a disabled button. For
                        // example, after an entry is queued its button greys out until the
                        // sequence removes it and raises StateChanged.
                        row.Cell(this.clmExportNow).AsButtonEx().Enabled = items.Keys.Any(item).Not();
                    });

                // 表示Rowは最小行高さにする。
                this.dgvData.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);

                // Edit and delete depend on a selection because both use SelectedInfoOrCancel.
                var isSelected = this.dgvData.SelectedCells.ToList().Any();
                this.btnEdit.Enabled = isSelected;
                this.btnDelete.Enabled = isSelected;
                #endregion
            }));

            this.Invoke(new Action(() =>
            {
                this.DrawHistoryLog();
            }));
        }
        #endregion

        #region DrawHistoryLogメソッド（1/1）
        /// <summary>コピー履歴部分を表示します。</summary>
        private void DrawHistoryLog()
        {
            #region Exportログエリア表示
            // The whole log is reread from the database on each redraw and sorted newest first by
            // swapping x and y in the comparison.
            var logs = Program.HistoryExportDb.GetAll();

            // 出力日でソート     
            logs.Sort((x, y) => y.OutPutDate.CompareTo(x.OutPutDate));

            // The row count is set first, and cells are then written by index, one row per log
            // entry.
            this.dgvExportLog.RowCount = logs.Count;
            for (int i = 0; i < logs.Count; i++)
            {
                var item = logs[i];
                this.dgvExportLog[this.clmDate, i].Value = item.OutPutDate.DateTime;
                // Only the value 1 marks a manual export; any other value leaves the cell empty.
                this.dgvExportLog[this.clmIsManualOutput, i].Value = item.IsManualOutput == 1 ? ResStrRef(22) : "";
                this.dgvExportLog[this.clmType, i].Value = item.ExportType.Name();
                this.dgvExportLog[this.clmOutputName, i].Value = System.IO.Path.GetFileName(item.OutputFileName);
                // Dates earlier than ValidDate (1 Jan 2016) show as blank. For example, a start of
                // 31 Dec 2015 is blank, while 1 Jan 2016 is formatted.
                this.dgvExportLog[this.clmOutputStart, i].Value = (item.StartDate < this.ValidDate) ? "" : item.StartDate.ToYYYYMMDD(false);
                this.dgvExportLog[this.clmOutputEnd, i].Value = (item.EndDate < this.ValidDate) ? "" : item.EndDate.ToYYYYMMDD(false);
                // Numbers 16 and 17 here come from the HistoryExportForm section, not from this
                // control's section.
                this.dgvExportLog[this.clmInfo, i].Value = item.NoneData == 1 ? ResStrRef(16) : ResStrRef(17);
            }

            // 時も表示したいので行高さは自動
            this.dgvExportLog.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
            #endregion
        }
        #endregion

        #region editorイベント（3/-）
        /// <summary>
        /// 設定情報コントロール反映イベント。
        /// </summary>
        /// <param name="sender">インスタンス。</param>
        /// <param name="e">イベント引数。</param>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// 設定情報正当性検証イベント。
        /// </summary>
        /// <param name="sender">インスタンス。</param>
        /// <param name="e">イベント引数。</param>
        private void editor_Validate(object sender, EventArgs e)
        {
            // Validation is delegated wholly to the config object.
            this.Config.Validate();
        }

        /// <summary>
        /// コントロール設定情報反映イベント。
        /// </summary>
        /// <param name="sender">インスタンス。</param>
        /// <param name="e">イベント引数。</param>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // 有効/無効
            foreach (var row in this.dgvData.Rows.ToList())
            {
                // Rows without an entry in their Tag are skipped. An empty checkbox reads as
                // false, which disables the entry.
                var item = row.TagOrDefault<ExportCustomInfo>();
                if (item != null)
                {
                    item.Enabled = row.Cell(this.clmOut).AsCheckEx().GetValue(false);
                }
            }
        }

        /// <summary>
        /// 再描画イベント。
        /// </summary>
        /// <param name="sender">インスタンス。</param>
        /// <param name="e">イベント引数。</param>
        private void editor_AfterUpdate(object sender, EventArgs e)
        {
            // Redraws both grids after every editor update so they match the config.
            this.Draw();
        }
        #endregion

        #region dgvData_CellContentClickメソッド（1/1）
        /// <summary>セルコンテンツクリックイベントです。</summary>
        /// <param name="sender">インスタンス</param>
        /// <param name="e">イベント引数</param>
        private void dgvData_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            // The entry comes from the selected cell, not from e.RowIndex. With no selection the
            // cancel exception fires even before the header check.
            var info = this.SelectedInfoOrCancel();

            // ヘッダー部は処理しない
            if (e.RowIndex < 0)
            {
                return;
            }

            /////////////////////////////////////////////////
            // Manualエクスポートボタンが押下されたら
            /////////////////////////////////////////////////
            if (e.ColumnIndex == this.clmExportNow.Index)
            {
                // 処理済み　すでに処理待ちに入っているか
                if (this.Seq.ManualExportItems.Keys.Any(info))
                {
                    // 中止するかを確認メッセージを表示。
                    if (MsgBox.Show(ResStrRef(23).FormatStr(info.UniqueStr), ResStrRef(24), MsgBoxButtons.OkNg) == MsgBoxButtons.Ok)
                    {
                        // 待ち行列から中止とする
                        this.Seq.RemoveManualExportItem(info);
                        // Only an OK answer removes the entry from the queue and shows the toast;
                        // any other answer leaves the queue unchanged.
                        Toast.Show(ResStrRef(25).FormatStr(info.UniqueStr));
                    }

                    // A click on an entry that is already queued only offers to withdraw it and
                    // never queues it a second time.
                    return;
                }

                // Manualエクスポート待ちリストへ追加

                // 出力ディレクトリ名を取得する
                var dir = Utils.SelectFolder2(this, this.Config.ManualOutputDirectory);
                // An empty result means the folder dialog was cancelled and nothing is queued.
                // Otherwise the file path is the folder plus a backslash and the entry's file
                // name, for example folder D:\out and name a.csv give D:\out\a.csv.
                if (dir.IsNullOrEmpty())
                {
                    return;
                }

                // Exportファイル名
                var file = dir + "\\" + info.OutputFileName;

                // マニュアルエクスポート待ちリストへ登録する。
                this.Seq.AddManualExportItem(info, file);

                // 前回フォルダとして保存しておく
                Toast.Show(ResStrRef(26).FormatStr(file));
                // The chosen folder becomes the dialog's starting folder next time. The following
                // editor update stores it and redraws, which disables this row's button while the
                // entry is queued.
                this.Config.ManualOutputDirectory = dir;

                this.editor.Update();
            }
        }
        #endregion

        #region リソース文言取得処理（共通）（2/-）
        /// <summary>
        /// リソースファイルより次の文言を取得する。
        /// </summary>
        /// <param name="no">文言設定番号。</param>
        /// <returns>リソース文字。</returns>
        private static string ResStrRef(int no)
        {
            // Reads a numbered text from the HistoryExportForm section, whose strings this control
            // shares.
            return Program.ResStr.Get("HistoryExportForm", no);
        }

        /// <summary>
        /// リソースファイルより次の文言を取得する。
        /// </summary>
        /// <param name="no">文言設定番号。</param>
        /// <returns>リソース文字。</returns>
        private static string ResStr(int no)
        {
            // Reads a numbered text from this control's own resource section.
            return Program.ResStr.Get("HistoryExportCustomConfigCtrl", no);
        }
        #endregion
    }
}
