/*
 * Lets the user edit one dashboard app configuration held by a DashboardMngSeq: its name,
 * description, tab pages and the apps placed on each page. The constructor sets the localized
 * texts, Load wires the page-grid control and the tab strip, and Init must then be called to fill
 * the add-app menu, the tab-page grid, the pages and the tab strip from Config. The editor
 * component raises CtlToConfig and ConfigToCtl, handled below, to move values between the controls
 * and Config. Save checks the config and then ends the edit through Seq.EditEnd; cancel first asks
 * for confirmation when EditedConfig no longer equals EditedConfigSrc.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AppDashBoardPlugin.Ctrls;
using EvlaTix.AppDashBoardPlugin.DashboardApps;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMVL.AppDashboards;
using EvlaTix.ViewerPluginBase;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;


namespace EvlaTix.AppDashBoardPlugin.DashboardMngs.AppEdits
{
    public partial class AppEditForm : MdiChildFormBase
    {
        public DashboardMngSeq? Seq { get; set; }
        /// <summary>
        /// When Seq or its EditedConfig is null, each access returns a fresh instance, so nothing
        /// written to it is kept.
        /// </summary>
        public DashboardAppConfig Config => Seq?.EditedConfig ?? new DashboardAppConfig();

        #region コンストラクタ
        public AppEditForm(
            DashboardMngSeq seq)
        {
            InitializeComponent();
            ControlMixIn.ChangeFont(this);
            Gui.Init(this);
            // In design mode this returns before Seq is set, so the designer keeps the placeholder
            // texts.
            if (Program.IsDesignMode) return;


            Seq             = seq;
            btnCancel  .Text    = ResStr(5);  
            btnSave    .Text    = ResStr(6);  
            caption1   .Text    = ResStr(7);  
            caption2   .Text    = ResStr(8);
            btnAddApp  .Text    =   ResStr(9);
            label1     .Text    =   ResStr(10);
            btnPreview .Text    =   ResStr(11);
            caption3   .Text    = ResStr(15);
            btnDeleteTabPage.Text= ResStr(16);
            btnAddTabPage.Text   = ResStr(17);
            this.clmTabPageName.HeaderText = ResStr(18);

        }
        #endregion

        #region フォーム項目初期化

        /// <summary>
        /// Seq.CurrentTabPageNo is kept in step with the selected tab, and AddApp_Click reads it to
        /// place a new app on the page being shown.
        /// </summary>
        private void AppEditForm_Load(object sender, EventArgs e)
        {
            ctrlAppGridPages.Init(Seq);
            ctrlAppGridPages.CtrlChange += PositionCtrl_CtrlChange;

            ctrlDashboardTab.TabSelected += (_,index) =>
            {
                Seq.CurrentTabPageNo = index;
                ctrlAppGridPages.SelectPage(index);
            };

            //- リストビュー
            InitializeDgv();
        }

        /// <summary>
        /// Rebuilds the add-app menu from scratch. App types for which ViewerPlugin.GetMenuItem
        /// returns null get no item, and each item's click handler captures its own appType.
        /// </summary>
        private void InitializeAddAppMenu()
        {
            //- メニューリセット
            cmsAddAppMenu.Items.Clear();
            foreach (var appType in DashboardAppTypeMixIn.GetAll())
            {
                var menu = ViewerPlugin.GetMenuItem(appType);
                if (menu == null) continue;
                cmsAddAppMenu.Items.Add(new ToolStripMenuItem(
                    menu.Text,
                    menu.Icon,
                    (_, __) => AddApp_Click(appType)));
            }
        }

        /// <summary>
        /// Blends the column's template back color toward black by the given ratio, then derives
        /// the fore color from that back color with BackToFore; the No. column uses 0.05 and the
        /// name column 0.
        /// </summary>
        internal static void bs(DataGridViewTextBoxColumn clm, double backBlendBlackRatio = 0)
        {
            clm.CellTemplate.Style.BackColor = clm.CellTemplate.Style.BackColor.Blend(Color.Black, backBlendBlackRatio);
            clm.CellTemplate.Style.ForeColor = clm.CellTemplate.Style.BackColor.BackToFore();
        }

        private void InitializeDgv()
        {
            bs(clmTabPageNo, 0.05);
            bs(clmTabPageName);
        }
        /// <summary>
        /// Sets only the row count and each row's Tag (its DashboardTabConfig); the cell values are
        /// filled later by editor_ConfigToCtl from those tags. It must run after Config.TabPages
        /// changes so that row i matches page i.
        /// </summary>
        private void ResetDgvTabPages()
        {
            dgvTabPages.ClearSelection();
            dgvTabPages.RowCount = Config.TabPages.Count;
            Config.TabPages.ForEach((i, page) =>
            {
                dgvTabPages.Rows[i].Tag = page;
            });
            dgvTabPages.ResizeAutoHeight();
        }
        #endregion

        #region フォーム項目イベントハンドラ

        //- キャンセル
        private void btnCancel_Click(object sender, EventArgs e)
        {
            //- 編集されているときは確認
            if (Seq.EditedConfigSrc.Equals(Seq.EditedConfig).Not()
                && MsgBox.Show(ResStr(1)  // メッセージ:編集を破棄してもよろしいですか。
                             , ResStr(2) // タイトル:キャンセル確認
                             , MsgBoxButtons.OkCancel | MsgBoxButtons.CancelDefault).IsNotOk()) return;

            //- 閉じる
            Seq.EditEnd(closedByCancel: true);
        }

        //- 追加
        private void AddApp_Click(DashboardAppType type)
        {
            // The app goes onto the current tab page in Config first, and the page-grid control is
            // then refreshed to show it.
            Config.AddApp(type, Seq.CurrentTabPageNo);
            ctrlAppGridPages.RefreshAppItems();
        }

        private void btnAddApp_Click(object sender, EventArgs e) =>
            new KmContextMenu(cmsAddAppMenu).ShowLower(btnAddApp);

        //- 保存
        private void btnSave_Click(object sender, EventArgs e)
        {
            // Checks run in order: a non-empty name and description, at least one app, then
            // CheckWebAppConfig. A failing check passes its resource message to
            // Program.ThrowException, and any exception is shown by the catch instead of ending
            // the edit.
            try
            {
                if (Config.Name.IsNullOrEmpty()
                 || Config.Description.IsNullOrEmpty())
                    Program.ThrowException(ResStr(3));

                if (Config.Apps.Count <= 0)
                    Program.ThrowException(ResStr(4));

                if(Config.CheckWebAppConfig().Not())
                    Program.ThrowException(ResStr(19));

                Seq.EditEnd(closedByCancel: false);
            } catch (Exception ex) { Program.ShowErrMsgBox(ex); }
        }

        //-表示アプリ
        private void PositionCtrl_CtrlChange(object? sender, Ralvero.Common.EventArgs<bool> e)
        {
            // Passes the control's bool value on to editor.Update.
            editor.Update(e.Value);
        }
        #endregion
        #region フォーム項目同期
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            txtAppName       .Text = Config.Name;
            txtAppDescription.Text = Config.Description;
            // リストビュー
            foreach (DataGridViewRow dgvRow in dgvTabPages.Rows)
            {
                // The No. column is 1-based, so the row at index 2 shows 3; the name comes from
                // the page stored in the row's Tag.
                var page = dgvRow.TagOrDefault<DashboardTabConfig>();
                dgvRow.Cells[clmTabPageNo  .Index].Value = dgvRow.Index + 1;
                dgvRow.Cells[clmTabPageName.Index].Value = page.TabName;

            }
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Config.Name        = txtAppName       .Text;
            Config.Description = txtAppDescription.Text;
            foreach (DataGridViewRow dgvRow in dgvTabPages.Rows)
            {
               var page = dgvRow.TagOrDefault<DashboardTabConfig>();
               // An empty cell falls back to "" through GetValue, so the page name becomes an
               // empty string, not null.
               page.TabName = dgvRow.Cells[clmTabPageName.Index].GetValue("");

            }

        }

        /// <summary>
        /// Handles Validated on both text boxes: it pushes the edit through the editor and clears
        /// the grid selection.
        /// </summary>
        private void ctrl_Change(object sender, EventArgs e)
        {
            editor.Update();
            dgvTabPages.ClearSelection();
        }
        #endregion

        #region 同期
        /// <summary>
        /// Order matters: grid rows and tags must exist before editor.Update(false) copies values
        /// into the cells, and the tab strip starts on tab 0.
        /// </summary>
        public void Init()
        {
            InitializeAddAppMenu();
            ResetDgvTabPages();
            ctrlAppGridPages.ResetPages();
            ctrlDashboardTab.Reset(Config, 0);
            ctrlAppGridPages.RefreshAppItems();
            editor.Update(false);
            dgvTabPages.ClearSelection();
        }

        public void RefreshItems() =>
            ctrlAppGridPages.RefreshAppItems();

        #endregion 
        #region ローカルメソッド
        /// <summary>
        /// Looks up the localized string by the form's name and its number.
        /// </summary>
        static string ResStr(int no)
        => ViewerPlugin.ResStr.Get(nameof(AppEditForm), no);


        #endregion

        private void btnPreview_Click(object sender, EventArgs e)
        {
            AppSeq.ShowDashboardPreview(Config);
        }

        #region タブページ編集
        private void btnAddTabPage_Click(object sender, EventArgs e)
        {
            //- dgvで編集している場合と
            //- dgviの場合、編集しているかしていないかの判定しにくいので
            //- とりあえず編集確定
            editor.Update();

            // editor.Update runs first to commit any pending grid edit. The page is then added to
            // Config before the rows are reset and the page is added to both controls; finally the
            // name cell of the new page, found by TabId, is selected.
            if (!ctrlDashboardTab.CanAddTab) return; //タブが規定数を超える場合は何もしない。
            //- タブページを追加
            var newPage = Config.AddTabPage();
            //- 先に設定に追加しておからdgv初期化する必要がある
            ResetDgvTabPages();
            //- タブページをコントロールにも追加。
            ctrlAppGridPages.AddPage(newPage);
            ctrlDashboardTab.AddTab(newPage);
            ctrlAppGridPages.RefreshAppItems();
            editor.Update(false);

            //- 名称を変更しやすいようにそのセルを選択状態にする。
            var index = 
                Config.TabPages.FindIndex(x=> x.TabId == newPage.TabId);   
            clmTabPageName.Cell(index).Selected = true;
        }

        private void btnDeleteTabPage_Click(object sender, EventArgs e)
        {
            //- 選択行のインデックスを取得。
            int selectedIndex=-1;
            // Finds the first row where the row itself or either of its cells is selected;
            // selectedIndex stays -1 if none is.
            foreach (DataGridViewRow dgvRow in dgvTabPages.Rows)
            {
                if(dgvRow.Selected == false &&
                   dgvRow.Cells[clmTabPageNo.Index]  .Selected == false &&
                   dgvRow.Cells[clmTabPageName.Index].Selected == false) continue;

                selectedIndex = dgvRow.Index; break;
            }

            // With no selection, the resource message goes to Program.ThrowException. Later, the
            // confirmation prompt appears only when more than one page exists.
            if (selectedIndex < 0) Program.ThrowException(ResStr(12)); // 行の選択がされていません
            //- dgvで編集している場合と
            //- dgviの場合、編集しているかしていないかの判定しにくいので
            //- とりあえず編集確定してから削除する。
            editor.Update();


            //- 確認メッセージ

            if (Config.TabPages.Count > 1            //- タブが残り1個の場合は確認無し
               && MsgBox.Show(ResStr(13).FormatStr(selectedIndex + 1 // メッセージ:{0}行名 "{1}"を削除してもよろしいですか。
                                                  , Config.TabPages[selectedIndex].TabName)
                    , ResStr(14) //タイトル:削除確認
                    , MsgBoxButtons.OkCancel).IsNotOk()) return;


            //- 設定から削除
            Config.DeleteTabPage(selectedIndex);

            // The rows are reset first, and then the page and the tab at the same index are
            // closed, so the controls keep Config's indices. For example, deleting index 2 then
            // selects the name cell at index 1; deleting index 0 leaves nothing selected.
            ResetDgvTabPages();
            ctrlAppGridPages.ClosePage(selectedIndex);
            ctrlDashboardTab.CloseTab(selectedIndex, redraw: false);
            ctrlAppGridPages.RefreshAppItems();
            editor.Update(false);
            //- 前を選択しておく。
            var index = selectedIndex - 1;
            if (index >= 0) clmTabPageName.Cell(index).Selected = true;
        }

        //- 編集終了時に編集内容を反映する。
        private void dgvTabPages_CellEndEdit(object sender, DataGridViewCellEventArgs e)
        {
            // Skipped while the editor is updating, so events raised during an update do not start
            // another one; otherwise the edit is committed and the tab strip is redrawn with the
            // new name.
            if (editor.Updating) return;
            editor.Update();
            ctrlDashboardTab.Draw();
        }

        private void dgvTabPages_CellValidated(object sender, DataGridViewCellEventArgs e)
        {
            if (editor.Updating) return;
            editor.Update();
            ctrlDashboardTab.Draw();
        }
        #endregion
    }
}
