/*
 * Shows the labels of a LabelEditSeq in a grid and edits them, routing changes through the editor
 * component. On each refresh the grid gets one row per label: its number, its color on the number
 * cell, and a combo of the condition's tag names. The editor's ConfigToCtl and CtlToConfig events
 * both go through Flow, which binds the no-object checkbox and copies the grid to and from the
 * labels. The Add and Remove buttons, row selection and the checkbox forward to Seq, so Init must
 * run before Draw or any of those events, since they read Seq directly.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ObjectAiLearnPlugin
{
    /// <summary>
    /// ラベル編集コントロールクラス
    /// </summary>
    internal partial class LabelEditListCtl : UserControl
    {
        /// <summary>
        /// ラベル追加中の編集情報
        /// </summary>
        LabelEditSeq Seq { get; set; }

        /// <summary>
        /// 条件情報
        /// </summary>
        GalleVio.SqlServerModel.ObjectAiLearnCondition Cond => Seq.Cond;

        /// <summary>
        /// ラベル編集リスト
        /// </summary>
        public LabelEditListCtl()
        {
            // InitializeComponent must come first, because the lines below set text on controls it
            // creates.
            InitializeComponent();
            Gui.Init(this);

            // リソース適用
            chkIsNoObject.Text = ResStr(2);
            btnRemove.Text = ResStr(3);
            btnAdd.Text = ResStr(4);
            colName.HeaderText = ResStr(5);

            // 編集スタイルの反映
            dgv.CurrentCellDirtyStateChanged += (_, _) =>
            {
                // Committing as soon as a cell turns dirty makes a combo pick raise
                // CellValueChanged at once, instead of only when the cell loses focus.
                if (dgv.IsCurrentCellDirty.Not()) return;
                dgv.CommitEdit(DataGridViewDataErrorContexts.Commit);
            };
            // EditOnEnter puts a cell into edit mode when it is selected, so a name combo opens
            // with one click.
            dgv.EditMode = DataGridViewEditMode.EditOnEnter;
        }

        /// <summary>
        /// 初期化
        /// </summary>
        /// <param name="seq"></param>
        public void Init(LabelEditSeq seq)
        {
            Seq = seq;
        }

        /// <summary>
        /// 描き直し
        /// </summary>
        public void Draw()
        {
            try
            {
                // While this flag is set, the selection and value-change handlers ignore the
                // events the grid raises during the refresh. The finally block clears it even on
                // the early return or an exception.
                IsDrawing = true;

                // ラベルリストの管理
                editor.Update(false);
                // Finds the row whose Tag equals Seq.SelectedItem under ==. With FullRowSelect,
                // selecting its number cell selects the whole row.
                var selectedRow = dgv.Rows.ToList().FirstOrDefault(row => Seq.SelectedItem == row.TagOrDefault<LabelEditItem>());
                if (selectedRow == null)
                {
                    dgv.ClearSelection();
                    return;
                }
                selectedRow.Cell(colNo).Selected = true;
            }
            finally
            {
                IsDrawing = false;
            }
        }

        /// <summary>
        /// 描画中か
        /// </summary>
        bool IsDrawing { get; set; }

        /// <summary>
        /// 追加ボタンクリック
        /// </summary>
        void btnAdd_Click(object sender, EventArgs e)
        {
            Seq.AddNewItem(new Point(40, 40));
        }

        /// <summary>
        /// 削除ボタンクリック
        /// </summary>
        void btnRemove_Click(object sender, EventArgs e)
        {
            Seq.DeleteLabel();
        }

        /// <summary>
        /// コントロールと設定値の紐付け
        /// </summary>
        EditorFlow<LabelEditSeq> Flow
        {
            get
            {
                // A new flow is built on every read, so each transfer binds against the current
                // Seq.
                var result = new EditorFlow<LabelEditSeq>(Seq);

                // IsNoObject
                result.Add(chkIsNoObject, x => x.IsNoObject);

                // 画面反映
                result.AddConfigToCtl(() =>
                {
                    // ラベルリスト
                    dgv.RowCount = Seq.LabelList.Count;
                    // RowCount is set first, so zipping pairs row i with LabelList[i]. An empty
                    // list leaves no rows and skips the loop.
                    foreach (var (row, item) in dgv.Rows.ToList().Zip(Seq.LabelList))
                    {
                        row.Tag = item;
                        row.Cell(colNo).Value = item.No;
                        row.Cell(colNo).Style.SetColors(item.Color);
                        row.Cell(colName).AsCombo().Items.Set(Cond.Tags, x => x.Name);
                        row.Cell(colName).AsCombo().SelectItem(item.Tag);
                    }

                    // ボタン
                    btnAdd.Enabled = Seq.IsNoObject.Not();
                    // Remove is enabled only while a label is selected.
                    btnRemove.Enabled = Seq.SelectedItem != null;
                });

                // コントロールから反映
                result.AddCtlToConfig(() =>
                {
                    foreach (var row in dgv.Rows.ToList())
                    {
                        // This relies on each row's Tag having been set by the ConfigToCtl step
                        // above.
                        var item = row.TagOrDefault<LabelEditItem>()!;
                        var tag = row.Cell(colName).AsCombo().SelectedItem<GalleVio.SqlServerModel.ObjectAiLearnTagInfo>();
                        item.SetTag(tag);
                    }
                });

                return result;
            }
        }

        /// <summary>
        /// セルの値が変更されたとき
        /// </summary>
        void dgv_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            // Header cells report index -1. The editor and drawing checks stop the handler from
            // running again during its own refresh.
            if (e.RowIndex < 0) return;
            if (e.ColumnIndex < 0) return;
            if (editor.Updating) return;
            if (IsDrawing) return;
            editor.Update();
            Seq?.Draw();
        }

        /// <summary>
        /// 行の選択が変わった時
        /// </summary>
        void dgv_SelectionChanged(object sender, EventArgs e)
        {
            if (IsDrawing) return;
            // MultiSelect is off, so at most one row is selected. An empty selection passes null
            // to SelectItem.
            var item = dgv.SelectedRows.Cast<DataGridViewRow>().FirstOrDefault()?.TagOrDefault<LabelEditItem>();
            Seq.SelectItem(item);
        }

        /// <summary>
        /// 更新後
        /// </summary>
        void editor_AfterUpdate(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// 設定情報を編集へ反映
        /// </summary>
        void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        /// <summary>
        /// 編集から設定情報へ反映
        /// </summary>
        void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        /// <summary>
        /// バリデート
        /// </summary>
        void editor_Validate(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// チェックボックスの連動
        /// </summary>
        void chkIsNoObject_CheckedChanged(object sender, EventArgs e)
        {
            // Seq.IsNoObject still holds its earlier value here, because the checkbox is written
            // back only through the editor below. The warning is shown only when the box is being
            // checked while labels exist.
            if (Seq.LabelList.Any() && Seq.IsNoObject.Not() && chkIsNoObject.Checked)
            {
                // 警告
                var ok = MsgBox.Show(ResStr(1), Program.Name, MsgBoxButtons.OKCancel, MessageBoxIcon.Exclamation).IsOk();

                // キャンセル中断で元に戻す
                if (ok) Seq.LabelList.Clear();
                editor.Update(ok);
                Seq.Draw();
                return;
            }

            // Unchecking, or checking with no labels, updates without a prompt.
            editor.Update(true);
        }

        /// <summary>
        /// リソース取得
        /// </summary>
        static string ResStr(int no)
        {
            // Text is looked up by this class's name and the given number.
            return ViewerPlugin.ResStr.Get(nameof(LabelEditListCtl), no);
        }
    }
}
