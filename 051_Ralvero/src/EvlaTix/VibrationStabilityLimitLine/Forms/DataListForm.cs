/*
 * Lists vibration analysis search results for the machines chosen in a checkable machine selector,
 * and opens a new measurement, a result view or a limit-line view for the selected row. Choosing
 * machines writes their IDs into the search condition held in Seq.Config; SearchAndDraw then runs
 * Seq.Search and rebinds the grid from Seq.SearchResult, newest first. The grid selection is
 * mirrored into DataListSeq.SelectedData, which Draw uses to enable the two view buttons. Outside
 * code calls StateChangeAction to either search again or only redraw.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.DataSources;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.SqlServerModel;

namespace EvlaTix.VibrationStabilityLimitLine.Forms
{
    public partial class DataListForm : MdiChildFormBase, IStabilityForm
    {
        internal MainSeq Seq { get; set; }
        /// <summary>
        /// Holds the selected row and opens the other views; its MainSeq is set in the constructor.
        /// </summary>
        internal Seq.DataListSeq DataListSeq { get; set; } = new Seq.DataListSeq();

        #region コンストラクタ
        public DataListForm(MainSeq seq)
        {
            this.InitializeComponent();
            Seq = seq;
            DataListSeq.MainSeq = seq;

            //以下、デザイナーモードでは実行しない。
            if (Program.IsDesignMode) { return; }

            KMLib.Controls.Gui.Init(this);

            this.ChangeFont();
            this.RefreshTabIndex();

            // Replaces the designer's placeholder texts with resource strings, which happens only
            // outside design mode.
            btnLimitLineView.Text = ResStr(5);
            btnResultView.Text = ResStr(6);
            btnNewMeas.Text = ResStr(7);
            ctrlMcSelect.Text = ResStr(8);
            ConfigTitle = ResStr(9);

            Seq = seq;
            DataListSeq.MainSeq = seq;
        }

        #endregion

        #region StateChangeAction

        public void StateChangeAction(StateChangeEventArgs args)
        {
            // A refresh request runs the search again; otherwise the grid is rebuilt from the
            // existing SearchResult. In both cases Draw then updates the buttons.
            if (args.NeedDataRefresh) 
            {
                SearchAndDraw();
            }
            else
            {
                DrawDgv();
            }
            Draw();
        }

        #endregion

        #region ToDlgs

        /// <summary>
        /// Read through Seq.Config on each access, so Update, editor_CtlToConfig and SearchAndDraw
        /// all work on the same condition object.
        /// </summary>
        VibrationAnalysisDataSearchCondition Condition => Config.SearchCondition;

        Config Config => Seq.Config;

        VibrationAnalysisDataColumn SelectedData
        {
            get => DataListSeq.SelectedData;
            set => DataListSeq.SelectedData = value;
        }

        #endregion

        #region IStabilityForm

        MainSeq IStabilityForm.Seq { get => Seq; set => Seq = value; }

        #endregion

        #region フォームロード

        private void DataListForm_Load(object sender, EventArgs e)
        {
            ResetColumns();

            // The selector gets its machine list from Seq.AccesableMcs, and hands the chosen
            // machines to Update.
            ctrlMcSelect.GetMcInfosFunc = () => Seq.AccesableMcs;
            ctrlMcSelect.McsSelectedFunc = Update;

            editor.Update(false);
            SearchAndDraw();
        }
        #endregion

        #region 列のリセット
        public void ResetColumns()
        {
            // With auto-generation off, binding a list in DrawDgv fills only the columns built
            // here, each named after its DisplayProperty.
            dgv.AutoGenerateColumns = false;
            dgv.Columns.Clear();
            VibrationAnalysisDataColumn.GetInfos()
                .ToList(x =>
                {
                    var c = x.ToColumn(dgv);
                    c.Name = x.DisplayProperty;
                    return c;
                })
                .ForEach(x => dgv.Columns.Add(x));
        }
        #endregion

        #region Update

        bool Update(List<MachineInfo> mcInfos)
        {
            // For example, choosing machines with McId 3 and 7 sets the list to [3, 7]. An empty
            // choice shows a warning, returns false and does not search.
            Condition.SelectedMcIdList = mcInfos.ToList(x => x.McId);

            if (!Condition.SelectedMcIdList.Any())
            {
                MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                return false;
            }

            SearchAndDraw();

            return true;
        }
        #endregion

        #region SearchAndDraw

        void SearchAndDraw()
        {
            // The work is marshalled to the UI thread when needed, so it may run after this method
            // returns.
            ControlMixIn.BeginInvokeIfRequired(this, () =>
            {
                try
                {
                    // The selection is cleared first so that no button acts on a row from the
                    // previous results. With no machines selected the method stops here and the
                    // grid keeps its old rows.
                    DataListSeq.SelectedData = null;
                    editor.Update(false);

                    if (!Condition.SelectedMcIdList.Any()) { return; }

                    Seq.Search();
                    DrawDgv();
                    editor.Update(false);
                }
                catch (Exception ex)
                {
                    // Errors are recorded and shown, not rethrown.
                    Program.SetErr(ex);
                    Program.ShowErrMsgBox(ex);
                }
            });
        }

        #endregion

        #region dgv描画

        void DrawDgv()
        {
            // Each result is converted with its machine entry from Seq.McDic and the tool list,
            // then sorted by UpdateTime, newest first.
            List<VibrationAnalysisDataColumn> source = Seq
                .SearchResult
                .Select(res => VibrationAnalysisDataColumn.Convert(res, Seq.McDic[res.McId], Seq.ToolInfos))
                .OrderByDescending(x => x.UpdateTime)
                .ToList();

            dgv.DataSource = source;

            dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
            dgv.Refresh();
            // Any row the binding selected is deselected, so the user starts with no choice.
            dgv.ClearSelection();
        }

        #endregion

        #region 描画

        internal void Draw()
        {
            // Both buttons need a row because their click handlers read SelectedData.Id.
            btnLimitLineView.Enabled = SelectedData != null;

            btnResultView.Enabled = SelectedData != null;
        }
        #endregion

        #region Config - CtlValue 同期

        #region ConfigToCtl

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // Copies Seq.SelectedMcs into the selector; editor_CtlToConfig copies the selector
            // back into the condition.
            ctrlMcSelect.McInfos = Seq.SelectedMcs;
            Draw();
        }
        #endregion

        #region CtlToConfig

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Condition.SelectedMcIdList = ctrlMcSelect.McInfos.ToList(x => x.McId);
        }
        #endregion
        #endregion

        #region イベント
        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            // MultiSelect is off, so at most one row is selected.
            if (dgv.SelectedRows.Count <= 0)
            {
                SelectedData = null;
                Draw();
                return;
            }

            var row = dgv.SelectedRows[0];

            // Gives null when the bound item is not a VibrationAnalysisDataColumn.
            SelectedData = row.DataBoundItem as VibrationAnalysisDataColumn;

            Draw();
        }

        private void btnNewMeas_Click(object sender, EventArgs e)
        {
            DataListSeq.ShowNewMeas();
        }

        private void btnResultView_Click(object sender, EventArgs e)
        {
            DataListSeq.ShowResultView(SelectedData.Id);
        }

        private void btnLimitLineView_Click(object sender, EventArgs e)
        {
            DataListSeq.ShowLimitLine(SelectedData.Id, SelectedData.McId);
        }


        #endregion

        #region フォームが閉じられたとき

        private void DataListForm_FormClosed(object sender, FormClosedEventArgs e)
        {
        }
        #endregion

        #region グリッドのダブルクリック
        private void dgv_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            // Double-click does nothing without a selected row; otherwise a dialog offers the
            // result view and the limit-line view, each reusing its button's click handler.
            if (SelectedData == null) { return; }

            List<KmSelectFormItem<Action>> values = new List<KmSelectFormItem<Action>>();
            values.Add(new KmSelectFormItem<Action>(ResStr(3), () => btnResultView_Click(sender, e)));
            values.Add(new KmSelectFormItem<Action>(ResStr(4), () => btnLimitLineView_Click(sender, e)));
            var f = new KmSelectForm<Action>()
            {
                Size = new Size(400, 300)
            };
            f.SetItems(values);
            f.ShowDialogAndDispose(this);
            // Cancelling the dialog does nothing.
            if (f.DialogResult.IsNotOk()) { return; }
            
            f.SelectedValue();
        }
        #endregion

        #region リソース文字列
        /// <summary>
        /// Strings are looked up by number under the key "DataListForm".
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("DataListForm", no);
        }
        #endregion
    }
}
