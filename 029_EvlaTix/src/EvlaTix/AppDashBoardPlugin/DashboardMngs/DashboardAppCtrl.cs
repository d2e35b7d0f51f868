/*
 * Shows one registered dashboard app as a tile, with a generated icon above the app's name, inside
 * a bordered panel whose border marks selection. Refresh replaces the config, label and icon.
 * Clear runs on each Refresh and on Disposed; it disposes the previous icon image and resets the
 * selection border. Clicks and double clicks on the icon are raised again as this control's own
 * events, with the control as sender.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AppDashBoardPlugin.DashboardMngs;

/// <summary>
/// ダッシュボードの構成設定に登録済のアプリの表示部品
/// </summary>
public class DashboardAppCtrl : UserControl
{
    /// <summary>
    /// ユーザがアプリアイコンをダブルクリックしたときのイベント
    /// </summary>
    public event EventHandler UserControlDoubleClick;

    /// <summary>
    /// ユーザがアプリアイコンをクリックしたときのイベント
    /// </summary>
    public event EventHandler UserControlClick;

    /// <summary>
    /// アプリの構成設定
    /// </summary>
    internal DashboardAppConfig Config { get; private set; }

    /// <summary>
    /// コンテナが必要です。
    /// </summary>
    private IContainer components = null;

    private KmPictureBox picIcon;
    private Label lblAppName;
    private LinerPanel linerPanel1;
    private PanelEx pnlSelected;
    private Panel panel1;

    /// <summary>
    /// コンストラクタ。
    /// </summary>
    /// <param name="config">アプリの構成設定</param>
    public DashboardAppCtrl(DashboardAppConfig config)
    {
        this.InitializeComponent();

        this.ChangeFont();
        Gui.Init(this);

        // In the designer no config is loaded and no dispose hook is attached.
        if (Program.IsDesignMode)
        {
            return;
        }

        this.Disposed += (_, _) => this.Clear();

        this.Refresh(config);
    }

    /// <summary>
    /// 必要なアイコン作成処理を行い Image を入れ替えます。
    /// </summary>
    public void Refresh(DashboardAppConfig config)
    {
        // Disposes the previous icon and sets the border width to 0, so a refreshed tile starts
        // unselected even though the designer sets width 3.
        this.Clear();

        this.Config = config;
        this.lblAppName.Text = this.ToDisplayName(this.Config.Name);
        // こちらのアイコン作成処理は IconCreator.cs にあります。
        this.picIcon.Image = IconCreator.CreateAppIcon(config);

        this.picIcon.BackColor = Gui.DarkBackColor;
    }

    /// <summary>
    /// 一般名を名前表示用の文字に変換します。
    /// </summary>
    private string ToDisplayName(string baseName)
    {
        // '&' だと、その文字が下線になってしまう。
        // これを逃れるために、'&' を '&&' に変化させる。

        return baseName.Replace("&", "&&");
    }

    /// <summary>
    /// 保持しているアイコンの明示的な解放。
    /// </summary>
    private void Clear()
    {
        this.Config = null;

        // The image is detached from the PictureBox before Dispose, so the control never holds a
        // disposed bitmap.
        var tempImage = this.picIcon.Image;
        this.picIcon.Image = null;
        tempImage?.Dispose();

        this.SetSelect(false);
    }

    /// <summary>
    /// アプリタイル選択状態を指定する
    /// </summary>
    /// <param name="selected">true:選択状態</param>
    public void SetSelect(bool selected)
    {
        // Width 3 shows the orange border set in InitializeComponent, and 0 hides it.
        this.pnlSelected.BorderWidth = selected ? 3 : 0;
    }

    private void picIcon_Click(object sender, EventArgs e)
    {
        this.UserControlClick?.Invoke(this, e);
    }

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

    private void picIcon_DoubleClick(object sender, EventArgs e)
    {
        this.UserControlDoubleClick?.Invoke(this, e);
    }

    private void InitializeComponent()
    {
        this.lblAppName = new Label();
        this.linerPanel1 = new LinerPanel();
        this.pnlSelected = new PanelEx();
        this.panel1 = new Panel();
        this.picIcon = new KmPictureBox();
        this.linerPanel1.SuspendLayout();
        this.pnlSelected.SuspendLayout();
        this.panel1.SuspendLayout();
        ((ISupportInitialize)this.picIcon).BeginInit();
        this.SuspendLayout();
        //
        // lblAppName
        //
        this.lblAppName.Font = new Font("MS UI Gothic", 9.75F, FontStyle.Regular, GraphicsUnit.Point, 128);
        this.lblAppName.ForeColor = Color.White;
        this.linerPanel1.SetHorizontalDock(this.lblAppName, LinerPanelHorizontalDock.Fill);
        this.lblAppName.Location = new Point(0, 0);
        this.lblAppName.Name = "lblAppName";
        this.lblAppName.Size = new Size(194, 20);
        this.lblAppName.TabIndex = 4;
        this.lblAppName.Text = "AppName";
        this.lblAppName.TextAlign = ContentAlignment.MiddleCenter;
        this.linerPanel1.SetVerticalDock(this.lblAppName, LinerPanelVerticalDock.Fill);
        //
        // linerPanel1
        //
        this.linerPanel1.Controls.Add(this.lblAppName);
        this.linerPanel1.Dock = DockStyle.Fill;
        this.linerPanel1.Header.FontSize = 0F;
        this.linerPanel1.Header.ForeColor = SystemColors.ControlText;
        this.linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
        this.linerPanel1.Header.Text = "";
        this.linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
        this.linerPanel1.Header.Visible = false;
        this.linerPanel1.Header.Width = 150;
        this.linerPanel1.Location = new Point(0, 150);
        this.linerPanel1.Name = "linerPanel1";
        this.linerPanel1.Size = new Size(194, 20);
        this.linerPanel1.TabIndex = 5;
        this.linerPanel1.UnderlineColor = SystemColors.ControlDark;
        this.linerPanel1.UnderlineVisible = false;
        //
        // pnlSelected
        //
        this.pnlSelected.AutoScrollControlIntoView = true;
        this.pnlSelected.BackColor = Color.Transparent;
        this.pnlSelected.BorderColor = Color.Orange;
        this.pnlSelected.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
        this.pnlSelected.BorderWidth = 3;
        this.pnlSelected.Controls.Add(this.panel1);
        this.pnlSelected.Curvature = 0;
        this.pnlSelected.Cutting = 0;
        this.pnlSelected.Dock = DockStyle.Fill;
        this.pnlSelected.FillColor = Color.Transparent;
        this.pnlSelected.FillColor2 = Color.Transparent;
        this.pnlSelected.FillColor2Position = 0.5F;
        this.pnlSelected.FillColor3 = Color.Empty;
        this.pnlSelected.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
        this.pnlSelected.Location = new Point(0, 0);
        this.pnlSelected.MouseDownBackColor = Color.Empty;
        this.pnlSelected.MouseOverBackColor = Color.Empty;
        this.pnlSelected.MouseWheelEnabled = true;
        this.pnlSelected.Name = "pnlSelected";
        this.pnlSelected.Padding = new Padding(3);
        this.pnlSelected.SeparatorColor = SystemColors.ControlDark;
        this.pnlSelected.SeparatorWidth = 1;
        this.pnlSelected.ShowHSeparator = false;
        this.pnlSelected.ShowVSeparator = false;
        this.pnlSelected.Size = new Size(200, 176);
        this.pnlSelected.TabIndex = 8;
        this.pnlSelected.UseCurvatureLeftBottom = true;
        this.pnlSelected.UseCurvatureLeftTop = true;
        this.pnlSelected.UseCurvatureRightBottom = true;
        this.pnlSelected.UseCurvatureRightTop = true;
        this.pnlSelected.UseCuttingLeftBottom = true;
        this.pnlSelected.UseCuttingLeftTop = true;
        this.pnlSelected.UseCuttingRightBottom = true;
        this.pnlSelected.UseCuttingRightTop = true;
        //
        // panel1
        //
        this.panel1.Controls.Add(this.linerPanel1);
        this.panel1.Controls.Add(this.picIcon);
        this.panel1.Dock = DockStyle.Fill;
        this.panel1.Location = new Point(3, 3);
        this.panel1.Name = "panel1";
        this.panel1.Size = new Size(194, 170);
        this.panel1.TabIndex = 8;
        //
        // picIcon
        //
        this.picIcon.BackColor = Color.Transparent;
        this.picIcon.DarkModeImageInvert = true;
        this.picIcon.Dock = DockStyle.Top;
        this.picIcon.Location = new Point(0, 0);
        this.picIcon.Name = "picIcon";
        this.picIcon.Size = new Size(194, 150);
        this.picIcon.SizeMode = PictureBoxSizeMode.CenterImage;
        this.picIcon.TabIndex = 7;
        this.picIcon.TabStop = false;
        this.picIcon.Click += new EventHandler(this.picIcon_Click);
        this.picIcon.DoubleClick += new EventHandler(this.picIcon_DoubleClick);
        //
        // DashboardAppCtrl
        //
        this.AutoScaleMode = AutoScaleMode.None;
        this.BackColor = Color.Transparent;
        this.Controls.Add(this.pnlSelected);
        this.Margin = new Padding(15);
        this.Name = "DashboardAppCtrl";
        this.Size = new Size(200, 176);
        this.linerPanel1.ResumeLayout(false);
        this.pnlSelected.ResumeLayout(false);
        this.panel1.ResumeLayout(false);
        ((ISupportInitialize)this.picIcon).EndInit();
        this.ResumeLayout(false);
    }
}
