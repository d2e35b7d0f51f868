/*
 * Hosts the dashboard management screen as an MDI child with two panels, one for the app list and
 * one for the app editor. On Load it builds AppListForm and AppEditForm for the shared Seq, moves
 * their controls into the panels and keeps the forms themselves hidden. Seq then calls DrawAndInit
 * or RefreshEditAppList, and Draw shows the panel that matches Seq.SeqState. Closing during an
 * edit with unsaved changes asks whether to save, discard or keep the form open.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.AppDashBoardPlugin.DashboardMngs.AppEdits;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AppDashBoardPlugin.DashboardMngs;

/// <summary>
/// ダッシュボード管理フォーム
/// </summary>
public class MngMainForm : MdiChildFormBase
{
    /// <summary>
    /// 画面メニュー ID
    /// </summary>
    override public string MenuId => ViewerPlugin.MenuId;

    /// <summary>
    /// ダッシュボード管理の処理操作
    /// </summary>
    internal DashboardMngSeq Seq { get; init; }

    /// <summary>
    /// アプリ一覧の画面。
    /// </summary>
    private AppListForm AppListForm { get; set; }

    /// <summary>
    /// アプリ編集画面。
    /// </summary>
    private AppEditForm AppEditForm { get; set; }

    private IContainer components = null;
    private Panel pnlAppEdit;
    private Panel pnlAppList;

    /// <summary>
    /// コンストラクタ。
    /// </summary>
    public MngMainForm()
    {
        this.InitializeComponent();
        this.ChangeFont();
        Gui.Init(this);

        if (Program.IsDesignMode) { return; }

        this.Text = ResStr(3);
    }

    /// <summary>
    /// 画面を描画。
    /// </summary>
    public void Draw()
    {
        // IsEditDisplayState chooses the panel; the list form is redrawn even while the edit panel
        // is shown.
        var isEdit = this.Seq.SeqState.IsEditDisplayState();

        this.pnlAppList.Visible = !isEdit;
        this.AppListForm.Draw();
        this.pnlAppEdit.Visible = isEdit;
    }

    /// <summary>
    /// 画面が表示されたときの処理
    /// </summary>
    private void MngMainForm_Load(object sender, EventArgs e)
    {
        // Seq is set by the object initializer in DashboardMngSeq.Show, so it is available by
        // Load.
        this.AppListForm = new AppListForm(this.Seq);
        this.AppEditForm = new AppEditForm(this.Seq);

        (Panel parentPnl, Form childFrm)[] forms =
        [
            (this.pnlAppList, this.AppListForm),
            (this.pnlAppEdit, this.AppEditForm)
        ];

        foreach (var (parentPnl, childFrm) in forms)
        {
            // 子フォームの内部にある、独自部分の領域をパネルに移植します。
            parentPnl.Controls.AddRange(childFrm.Controls.ToList().ToArray());

            // 子フォームを最小化して表示した後、非表示にする。
            childFrm.WindowState = FormWindowState.Minimized;
            childFrm.StartPosition = FormStartPosition.CenterScreen;
            childFrm.Owner = this;
            // Show raises the child form's Load once, minimized and owned by this form, and then
            // the form is hidden so only its moved controls are seen.
            childFrm.Show();
            childFrm.Visible = false;

            // ダッシュボード管理フォームが閉じたとき。
            this.Closed += (_, _) => childFrm.Close();
        }

        this.Draw();
    }

    /// <summary>
    /// 内容を反映して、画面を描画。
    /// </summary>
    public void DrawAndInit()
    {
        // Only the view for the current state is initialized before drawing.
        if (this.Seq.SeqState.IsEditDisplayState())
        {
            this.AppEditForm.Init();
        }
        else
        {
            this.AppListForm.Init();
        }

        this.Draw();
    }

    public void RefreshEditAppList()
    {
        this.AppEditForm.RefreshItems();
    }

    private void MngMainForm_FormClosing(object sender, FormClosingEventArgs e)
    {
        // Outside the edit states, closing goes ahead with no prompt.
        if (!this.Seq.SeqState.IsEditState()) { return; }

        // The prompt appears only when EditedConfig can be saved and differs from the snapshot
        // taken at edit start; otherwise the form closes without calling EditEnd.
        if (this.Seq.EditedConfig.CanConfigSaved()
            && !this.Seq.EditedConfigSrc.Equals(this.Seq.EditedConfig))
        {
            // NO を Cancel として仕様化することにしました。
            var id = MsgBox.Show(ResStr(1), ResStr(2),
                MsgBoxButtons.YesNoCancel);

            // Cancel keeps the form open and leaves the edit as it is.
            if (id == MsgBoxButtons.Cancel)
            {
                e.Cancel = true;
                return;
            }

            // Yes saves through EditEnd(false), and No discards through EditEnd(true). Either way
            // EditEnd returns to the list state before closing continues.
            this.Seq.EditEnd(id == MsgBoxButtons.No);
        }
    }

    /// <summary>
    /// ダッシュボードプラグイン用のリソース文字列
    /// </summary>
    private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(MngMainForm), no);

    /// <summary>
    /// 使用中のリソースをすべてクリーンアップします。
    /// </summary>
    protected override void Dispose(bool disposing)
    {
        if (disposing && (this.components != null))
        {
            this.components.Dispose();
        }
        base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
        var resources = new ComponentResourceManager(typeof(MngMainForm));
        this.pnlAppList = new Panel();
        this.pnlAppEdit = new Panel();
        this.pnlMain.SuspendLayout();
        this.SuspendLayout();
        //
        // pnlConfig
        //
        this.pnlConfig.Location = new Point(0, 0);
        this.pnlConfig.Size = new Size(250, 713);
        //
        // pnlMain
        //
        this.pnlMain.Controls.Add(this.pnlAppEdit);
        this.pnlMain.Controls.Add(this.pnlAppList);
        this.pnlMain.Location = new Point(0, 0);
        this.pnlMain.Size = new Size(1105, 735);
        //
        // pnlBottom
        //
        this.pnlBottom.Location = new Point(0, 735);
        this.pnlBottom.Size = new Size(1105, 0);
        //
        // pnlAppList
        //
        this.pnlAppList.Dock = DockStyle.Fill;
        this.pnlAppList.Location = new Point(0, 0);
        this.pnlAppList.Name = "pnlAppList";
        this.pnlAppList.Size = new Size(1105, 735);
        this.pnlAppList.TabIndex = 0;
        //
        // pnlAppEdit
        //
        this.pnlAppEdit.Dock = DockStyle.Fill;
        this.pnlAppEdit.Location = new Point(0, 0);
        this.pnlAppEdit.Name = "pnlAppEdit";
        this.pnlAppEdit.Size = new Size(1105, 735);
        this.pnlAppEdit.TabIndex = 1;
        //
        // MngMainForm
        //
        this.AutoScaleMode = AutoScaleMode.None;
        this.ClientSize = new Size(1105, 735);
        this.ConfigPanelVisible = false;
        this.ConfigTitleVisible = false;
        this.ConfigToolPanelVisible = false;
        this.Icon = (Icon)resources.GetObject("$this.Icon");
        this.Name = "MngMainForm";
        this.Text = "||ダッシュボード管理||";
        this.ToolPanelVisible = false;
        this.FormClosing += new FormClosingEventHandler(this.MngMainForm_FormClosing);
        this.Load += new EventHandler(this.MngMainForm_Load);
        this.pnlMain.ResumeLayout(false);
        this.ResumeLayout(false);
    }
}
