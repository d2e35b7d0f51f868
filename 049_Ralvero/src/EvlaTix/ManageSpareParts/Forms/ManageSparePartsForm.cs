/*
 * Lists expendable and spare parts records in an MDI child window, with a factory selection in the
 * search panel. On Load the list panel is hidden and its columns are reset. On Shown, and on each
 * Update click, UpdateInner searches through Seq and redraws the table. The factory button lets
 * Seq pick machines, and the editor's ConfigToCtl event writes the selected count into the label.
 */
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using System;
using EvlaTix.ManageSpareParts.Ctrls;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using static EvlaTix.KMLib.MachineInfo;

namespace EvlaTix.ManageSpareParts.Forms
{
    public partial class ManageSparePartsForm : MdiChildFormBase
    {
        #region Constructor
        public ManageSparePartsForm()
        {
            InitializeComponent();

            if (Program.IsDesignMode) return;
            KMLib.Controls.Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            // The designer texts are overwritten here with resource strings at run time.
            btnUpdate.Text = ResStr(3);  // "更新"

            pnlFactorySearch.Text = ResStr(4);   // "工場"
            btnFactorySelect.Text = ResStr(5);
            this.labelSelectedFactory.Text = ResStr(6);   // "選択工場:"
            ConfigTitle = ResStr(7);    // "検索条件"
            Text = ResStr(8);
        }
        public ManageSparePartsForm(ManageSparePartsSeq seq) : this()
        {
            // The table shares this form's Seq, so both work on the same search state.
            Seq = seq;
            ctrlExpendablePartsInfoTable.Init(seq);
        }
        #endregion

        #region Properties

        private ManageSparePartsSeq Seq { get; }

        public override string MenuId => ViewerPlugin.MenuId;

        #endregion

        #region Methods

        private void McAccidentStatusForm_Load(object sender, EventArgs e)
        {
            // The list stays hidden until the first search and draw both succeed in UpdateInner.
            pnlContent.Visible = false;

            // 一覧をリセットにする
            ctrlExpendablePartsInfoTable.ResetColumns();
            editor.Update(false);
        }

        private void ManageSparePartsForm_Shown(object sender, EventArgs e)
        {
            // Refresh paints the form before the search starts.
            Refresh();
            UpdateInner();
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            labelSelectedFactory.Text = Seq.SelectedCompanyCount.ToString() + ResStr(1);   // "件"
        }

        private void btnUpdate_Click(object sender, EventArgs e)
        {
            UpdateInner();
        }

        void UpdateInner()
        {
            // A failed step stops the rest. Once shown, the list panel stays visible even when a
            // later update fails.
            ControlMixIn.BeginInvokeIfRequired(this, () =>
            {
                // データ取得
                if (Seq.Search(true).Not()) return;
                // 表示用データを作成
                if (ctrlExpendablePartsInfoTable.Draw(true).Not()) return;
                // 一覧表示
                pnlContent.Visible = true;
            });
        }

        private void btnFactorySelect_Click(object sender, EventArgs e)
        {
            Seq.SelectMc(this);
            // Only the editor is refreshed here, and the list is not searched again until Update
            // is pressed.
            editor.Update();
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ManageSparePartsForm), no);

        #endregion
    }
}
