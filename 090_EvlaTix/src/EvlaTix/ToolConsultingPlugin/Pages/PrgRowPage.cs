/*
 * A wizard page in the tool-consulting flow where the user marks which program spans belong to the
 * tool under consultation. On load it builds a CutResultSeq from the sequence's cut result and
 * feeds it to the cut graph and the path graphs. It also fills the program code view, showing only
 * the current tool's spans. Clicks on the graph and selection changes in the code view both go
 * through RefreshHighlight, which copies the code view's selected spans into the highlights of
 * both graphs. Going forward stores a path image and settings calculated from the selected spans
 * in Current, then opens ThemePage with the same object.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.CutResults.CutPaths;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.KMLib.Work;
using EvlaTix.ViewerPluginBase;
using GalleVio.Enums;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
    /// <summary>
    /// プログラム行選択画面
    /// </summary>
    internal class PrgRowPage : PageBase
    {
        #region コントロール
        private IContainer components;
        private Label lblMsg;
        private CutGraph cutGraph;
        private CutPathGraphs pathGraphs;
        private PrgCodeViewCtrl prgView;
        private Panel pnlMain2;
        private KmSplitContainer kmSplitContainer1;
        private KmSplitContainer kmSplitContainer2;
        private LinerPanel linerPanelToolBar;
        private LinerPanel linerPanelToolBarArea;
        private Panel panel12;
        private KmButton btnEdit;
        #endregion

        #region プロパティ

        /// <summary>
        /// コンサル依頼の現在の設定を取得
        /// </summary>
        private ToolConsultingCurrentInfo Current { get; }

        /// <summary>
        /// 工具パス等の解析結果
        /// </summary>
        private CutResultSeq CutResultSeq { get; set; }
        #endregion

        #region コンストラクタ
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public PrgRowPage(ToolConsultingCurrentInfo current)
        {
            InitializeComponent();

            // In design mode the constructor stops here, so Current stays unset and the label
            // keeps its designer text.
            if (Program.IsDesignMode)
                return;

            lblMsg.Text = ResStr(2);

            this.Current = current;
            // The main area stays hidden until the load handler has finished setting up every
            // graph.
            pnlMain2.Visible = false;
        }
        #endregion

        #region オーバーライド
        /// <summary>
        /// 前に戻るボタンの有効 or 無効の取得
        /// </summary>
        public override bool CanUseStep => true;

        /// <summary>
        /// 戻るボタンの有効 or 無効の取得
        /// </summary>
        public override bool CanUseSubStep => true;

        /// <summary>
        /// 経過ステップ
        /// </summary>
        public override int SubStepNo => 3;

        /// <summary>
        /// 利用可能なら、画面下部に表示するラベルの表示・非表示
        /// </summary>
        public override bool InfoLabelVisible => true;

        /// <summary>
        /// 画面に表示している情報の取得
        /// </summary>
        public override ToolConsultingCurrentInfo CurrentInfo => Current;

        /// <summary>
        /// 利用可能なら、経過ステップの戻るボタンの表示・非表示
        /// </summary>
        public override bool StartPageButtonVisible => false;

        /// <summary>
        /// 画面遷移
        /// </summary>
        public override void GoForward()
        {
            // Validation runs before Navigate because ThemePage is built from the same Current
            // object it fills.
            ValidateAll();
            NavigationFrame.Navigate(new ThemePage(Current));
        }

        /// <summary>
        /// 画面遷移エフェクトか終了時の処理
        /// </summary>
        protected override void OnNavigatingInner()
        {
        }

        /// <summary>
        /// 画面ロード
        /// </summary>
        private void PrgRowPage_Load(object sender, EventArgs e)
        {
            // All setup runs inside Skin.Progress, using resource string 1 as its message.
            Skin.Progress(ResStr(1), () =>
            {
                var result = Seq.GetCutResult();
                CutResultSeq = new CutResultSeq(result, result.TargetPathNo, Current.Tool.No, false);
                CutResultSeq.MultiMcForcedUnsupport = true;

                // The path graphs are attached before cutGraph.Init.
                // NotifyChangeToAttachedControls runs only after the length unit is set, so
                // attached controls see the final unit.
                pathGraphs.AttachCutGraphControl(cutGraph);
                Program.Viewer.InitCutGraph(cutGraph);
                cutGraph.Init(CutResultSeq);
                cutGraph.GraphLengthUnit = result.GetLengthUnitType();
                cutGraph.NotifyChangeToAttachedControls();

                // A span is visible only if its tool number equals the current tool's. A null span
                // gives null, which never equals the number, so it is hidden.
                prgView.GetSpanVisibleFunc = (_, toolSpan) => toolSpan?.ToolNo == Current.Tool.No;
                prgView.Init(result, result.TargetPathResult, result.TargetPathNo);
                pathGraphs.MainForm = Program.Viewer.IMainForm;
                pathGraphs.Init(CutResultSeq, Program.Viewer.Config.CutPathGraphConfig);
                // The path graphs' own toolbar is moved into the area beside the edit button and
                // fills the rest of that row.
                pathGraphs.ToolbarControl.Parent = linerPanelToolBarArea;
                linerPanelToolBarArea.SetHorizontalDock(pathGraphs.ToolbarControl, LinerPanelHorizontalDock.Fill);
                // The panel is shown only now, once every control has been initialized.
                pnlMain2.Visible = true;

                cutGraph.Draw(true);
                prgView.Draw();
                pathGraphs.Draw();
            });
        }

        /// <summary>
        /// 画面に表示している情報を解析して出力用情報に反映
        /// </summary>
        protected override void ValidateAllInner()
        {
            OnCtlChange(true);
            // Every bitmap returned here goes to the DisposableManager and is disposed when the
            // using block ends. That is why the first bitmap is cloned for PathImage. If there are
            // no images, PathImage becomes null.
            var bmps = pathGraphs.GetImages();
            using (var dm = new DisposableManager())
            {
                dm.AddRange(bmps.Values);
                Current.PathImage = bmps.Values.FirstOrDefault()?.CloneAndCast<Bitmap>();

                // The calculation uses the spans selected at the moment of validation.
                ToolConsultingProcessConfigInfoMixIn.Calc(Current, CutResultSeq.Result, prgView.SelectedSpans);
            }
        }

        /// <summary>
        /// フロー
        /// </summary>
        protected override EditorFlow<ToolConsultingInfo> Flow => new EditorFlow<ToolConsultingInfo>(Info);
        #endregion

        #region イベント
        /// <summary>
        /// グラフクリック時のイベント
        /// </summary>
        private void cutGraph_GraphClick(object sender, DateTimeEventArg e)
        {
            // The clicked date is passed on so the code view can select the matching position.
            RefreshHighlight(e.Date);
        }

        /// <summary>
        /// ハイライト再描画
        /// </summary>
        private void RefreshHighlight(DateTime date = default)
        {
            // Both the graph-click path and the selection-change path run their refresh inside
            // Skin.TrySingleEntry under this one fixed key.
            Skin.TrySingleEntry("D2F33CBC-E849-4FA7-88E8-4C432833E146", () =>
            {
                // A default date means the call came from the code view, whose selection is
                // already current, so only the highlights are redrawn.
                if (date != default)
                    prgView.Select(date);
                // Clearing before AddRange makes the highlights match the current selection
                // exactly instead of adding to old entries.
                cutGraph.HighLights.Clear();
                cutGraph.HighLights.AddRange(prgView.SelectedSpans);
                cutGraph.DrawHighLight();

                pathGraphs.SetSelectedSpans(prgView.SelectedSpans);
                pathGraphs.Draw();
            });
        }

        /// <summary>
        /// プログラム選択時のイベント
        /// </summary>
        private void prgView_SelectionChange(object sender, EventArgs e)
        {
            RefreshHighlight();
        }

        /// <summary>
        /// 編集ボタンクリック
        /// </summary>
        private void btnEdit_Click(object sender, EventArgs e)
        {
            pathGraphs.EditSetting();
            // Redraw so the edited path-graph settings take effect at once.
            pathGraphs.Draw();
        }

        /// <summary>
        /// 大きい領域使用
        /// </summary>
        protected override void DrawInner()
        {
            base.DrawInner();
            // The instruction label is hidden whenever the page uses the large area.
            lblMsg.Visible = !IsLargeArea;
        }

        /// <summary>
        /// 工具番号切替
        /// </summary>
        private void cutGraph_ToolNoChange(object sender, EventArgs e)
        {
            // A tool-number change on the cut graph redraws only the path graphs; the highlights
            // are left as they are.
            pathGraphs.Draw();
        }
        #endregion

        /// <summary>
        /// リソースから文字列を取得
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(PrgRowPage), no);

        #region デザイナ
        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// </summary>
        private void InitializeComponent()
        {
            var resources = new ComponentResourceManager(typeof(PrgRowPage));
            this.lblMsg = new Label();
            this.cutGraph = new CutGraph();
            this.prgView = new PrgCodeViewCtrl();
            this.pathGraphs = new CutPathGraphs();
            this.pnlMain2 = new Panel();
            this.kmSplitContainer1 = new KmSplitContainer();
            this.kmSplitContainer2 = new KmSplitContainer();
            this.linerPanelToolBar = new LinerPanel();
            this.linerPanelToolBarArea = new LinerPanel();
            this.panel12 = new Panel();
            this.btnEdit = new KmButton();
            this.pnlMain.SuspendLayout();
            this.pnlMain2.SuspendLayout();
            ((ISupportInitialize)this.kmSplitContainer1).BeginInit();
            this.kmSplitContainer1.Panel1.SuspendLayout();
            this.kmSplitContainer1.Panel2.SuspendLayout();
            this.kmSplitContainer1.SuspendLayout();
            ((ISupportInitialize)this.kmSplitContainer2).BeginInit();
            this.kmSplitContainer2.Panel1.SuspendLayout();
            this.kmSplitContainer2.Panel2.SuspendLayout();
            this.kmSplitContainer2.SuspendLayout();
            this.linerPanelToolBar.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlMain2);
            this.pnlMain.Controls.Add(this.lblMsg);
            this.pnlMain.TabIndex = 1;
            // 
            // lblMsg
            // 
            this.lblMsg.Dock = DockStyle.Top;
            this.lblMsg.Font = new Font("MS UI Gothic", 15.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.lblMsg.Location = new Point(0, 0);
            this.lblMsg.Name = "lblMsg";
            this.lblMsg.Size = new Size(1100, 60);
            this.lblMsg.TabIndex = 6;
            this.lblMsg.Text = "||コンサルを依頼する工具はプログラムのどの部分かを指定ください。\r\nまた、加工箇所がわかりやすいように3Dモデル表示を調整ください||";
            this.lblMsg.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // cutGraph
            // 
            this.cutGraph.Dock = DockStyle.Fill;
            this.cutGraph.EnableErrGraph = false;
            this.cutGraph.EnableTimeChartGraph = false;
            this.cutGraph.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.cutGraph.GraphConfigEnabled = true;
            this.cutGraph.GraphLengthUnit = default(LengthUnitType);
            this.cutGraph.IsMultiEqualize = false;
            this.cutGraph.Location = new Point(0, 0);
            this.cutGraph.MaxLineEnabled = true;
            this.cutGraph.MaxValue = 0D;
            this.cutGraph.Name = "cutGraph";
            this.cutGraph.SeriesSettingConfigButtonVisible = true;
            this.cutGraph.Size = new Size(1100, 300);
            this.cutGraph.TabIndex = 3;
            this.cutGraph.ToolNo = -1;
            this.cutGraph.GraphClick += new EventHandler<DateTimeEventArg>(this.cutGraph_GraphClick);
            this.cutGraph.ToolNoChange += new EventHandler(this.cutGraph_ToolNoChange);
            // 
            // prgView
            // 
            this.prgView.CodeSelectEnabled = true;
            this.prgView.Dock = DockStyle.Fill;
            this.prgView.EnableMultiSelect = true;
            this.prgView.GetSpanVisibleFunc = null;
            this.prgView.Location = new Point(0, 0);
            this.prgView.Name = "prgView";
            this.prgView.PgComboEnabled = true;
            this.prgView.SelectionChangedDisable = false;
            this.prgView.Size = new Size(499, 630);
            this.prgView.TabIndex = 4;
            this.prgView.SelectionChange += new EventHandler(this.prgView_SelectionChange);
            // 
            // pathGraphs
            // 
            this.pathGraphs.Dock = DockStyle.Fill;
            this.pathGraphs.IsSeparatedWindow = false;
            this.pathGraphs.IsWorkEditingMode = false;
            this.pathGraphs.Location = new Point(0, 38);
            this.pathGraphs.MainForm = null;
            this.pathGraphs.MovieModeSupport = false;
            this.pathGraphs.Name = "pathGraphs";
            this.pathGraphs.Size = new Size(591, 592);
            this.pathGraphs.TabIndex = 5;
            // 
            // pnlMain2
            // 
            this.pnlMain2.Controls.Add(this.kmSplitContainer1);
            this.pnlMain2.Dock = DockStyle.Fill;
            this.pnlMain2.Location = new Point(0, 60);
            this.pnlMain2.Name = "pnlMain2";
            this.pnlMain2.Size = new Size(1100, 940);
            this.pnlMain2.TabIndex = 6;
            // 
            // kmSplitContainer1
            // 
            this.kmSplitContainer1.BackColor = SystemColors.Control;
            this.kmSplitContainer1.CanExpand = false;
            this.kmSplitContainer1.Dock = DockStyle.Fill;
            this.kmSplitContainer1.Location = new Point(0, 0);
            this.kmSplitContainer1.MouseOverSplitterColor = Color.Empty;
            this.kmSplitContainer1.Name = "kmSplitContainer1";
            this.kmSplitContainer1.Orientation = Orientation.Horizontal;
            // 
            // kmSplitContainer1.Panel1
            // 
            this.kmSplitContainer1.Panel1.Controls.Add(this.cutGraph);
            this.kmSplitContainer1.Panel1MinSize = 0;
            // 
            // kmSplitContainer1.Panel2
            // 
            this.kmSplitContainer1.Panel2.Controls.Add(this.kmSplitContainer2);
            this.kmSplitContainer1.Panel2MinSize = 0;
            this.kmSplitContainer1.Size = new Size(1100, 940);
            this.kmSplitContainer1.SplitterDistance = 300;
            this.kmSplitContainer1.SplitterWidth = 10;
            this.kmSplitContainer1.TabIndex = 6;
            this.kmSplitContainer1.TabStop = false;
            // 
            // kmSplitContainer2
            // 
            this.kmSplitContainer2.BackColor = SystemColors.Control;
            this.kmSplitContainer2.CanExpand = false;
            this.kmSplitContainer2.Dock = DockStyle.Fill;
            this.kmSplitContainer2.Location = new Point(0, 0);
            this.kmSplitContainer2.MouseOverSplitterColor = Color.Empty;
            this.kmSplitContainer2.Name = "kmSplitContainer2";
            // 
            // kmSplitContainer2.Panel1
            // 
            this.kmSplitContainer2.Panel1.Controls.Add(this.prgView);
            this.kmSplitContainer2.Panel1MinSize = 0;
            // 
            // kmSplitContainer2.Panel2
            // 
            this.kmSplitContainer2.Panel2.Controls.Add(this.pathGraphs);
            this.kmSplitContainer2.Panel2.Controls.Add(this.linerPanelToolBar);
            this.kmSplitContainer2.Panel2MinSize = 0;
            this.kmSplitContainer2.Size = new Size(1100, 630);
            this.kmSplitContainer2.SplitterDistance = 499;
            this.kmSplitContainer2.SplitterWidth = 10;
            this.kmSplitContainer2.TabIndex = 0;
            this.kmSplitContainer2.TabStop = false;
            // 
            // linerPanelToolBar
            // 
            this.linerPanelToolBar.BackColor = SystemColors.ControlLightLight;
            this.linerPanelToolBar.Controls.Add(this.linerPanelToolBarArea);
            this.linerPanelToolBar.Controls.Add(this.panel12);
            this.linerPanelToolBar.Controls.Add(this.btnEdit);
            this.linerPanelToolBar.Dock = DockStyle.Top;
            this.linerPanelToolBar.Header.FontSize = 0F;
            this.linerPanelToolBar.Header.ForeColor = SystemColors.ControlText;
            this.linerPanelToolBar.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanelToolBar.Header.Text = "";
            this.linerPanelToolBar.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanelToolBar.Header.Visible = false;
            this.linerPanelToolBar.Header.Width = 150;
            this.linerPanelToolBar.Location = new Point(0, 0);
            this.linerPanelToolBar.Name = "linerPanelToolBar";
            this.linerPanelToolBar.Padding = new Padding(3, 1, 1, 1);
            this.linerPanelToolBar.Size = new Size(591, 38);
            this.linerPanelToolBar.TabIndex = 6;
            this.linerPanelToolBar.UnderlineColor = SystemColors.ControlDark;
            this.linerPanelToolBar.UnderlineVisible = false;
            // 
            // linerPanelToolBarArea
            // 
            this.linerPanelToolBarArea.Header.FontSize = 0F;
            this.linerPanelToolBarArea.Header.ForeColor = SystemColors.ControlText;
            this.linerPanelToolBarArea.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanelToolBarArea.Header.Text = "";
            this.linerPanelToolBarArea.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanelToolBarArea.Header.Visible = false;
            this.linerPanelToolBarArea.Header.Width = 150;
            this.linerPanelToolBar.SetHorizontalDock(this.linerPanelToolBarArea, LinerPanelHorizontalDock.Fill);
            this.linerPanelToolBarArea.Location = new Point(44, 1);
            this.linerPanelToolBarArea.Name = "linerPanelToolBarArea";
            this.linerPanelToolBarArea.Padding = new Padding(1);
            this.linerPanelToolBarArea.Size = new Size(546, 36);
            this.linerPanelToolBarArea.TabIndex = 4;
            this.linerPanelToolBarArea.UnderlineColor = SystemColors.ControlDark;
            this.linerPanelToolBarArea.UnderlineVisible = false;
            this.linerPanelToolBar.SetVerticalDock(this.linerPanelToolBarArea, LinerPanelVerticalDock.Fill);
            // 
            // panel12
            // 
            this.linerPanelToolBar.SetHorizontalDock(this.panel12, LinerPanelHorizontalDock.Left);
            this.panel12.Location = new Point(39, 1);
            this.panel12.Name = "panel12";
            this.panel12.Size = new Size(5, 36);
            this.panel12.TabIndex = 6;
            this.linerPanelToolBar.SetVerticalDock(this.panel12, LinerPanelVerticalDock.Fill);
            // 
            // btnEdit
            // 
            this.btnEdit.BackColor = Color.Transparent;
            this.btnEdit.BackgroundImage = ((Image)(resources.GetObject("btnEdit.BackgroundImage")));
            this.btnEdit.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnEdit.BackgroundSize = 0;
            this.btnEdit.DisabledImage = null;
            this.btnEdit.EnabledImage = null;
            this.btnEdit.FillColor = Color.Transparent;
            this.btnEdit.FillColor2 = Color.Transparent;
            this.btnEdit.FlatAppearance.BorderSize = 0;
            this.btnEdit.FlatStyle = FlatStyle.Flat;
            this.linerPanelToolBar.SetHorizontalDock(this.btnEdit, LinerPanelHorizontalDock.Left);
            this.btnEdit.Image = ((Image)(resources.GetObject("btnEdit.Image")));
            this.btnEdit.Location = new Point(3, 1);
            this.btnEdit.Name = "btnEdit";
            this.btnEdit.Size = new Size(36, 36);
            this.btnEdit.Style = default(ButtonStyle);
            this.btnEdit.TabIndex = 2;
            this.btnEdit.UseVisualStyleBackColor = false;
            this.linerPanelToolBar.SetVerticalDock(this.btnEdit, LinerPanelVerticalDock.Fill);
            this.btnEdit.Click += new EventHandler(this.btnEdit_Click);
            // 
            // PrgRowPage
            // 
            this.AutoScaleMode = AutoScaleMode.None;
            this.Name = "PrgRowPage";
            this.Load += new EventHandler(this.PrgRowPage_Load);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain2.ResumeLayout(false);
            this.kmSplitContainer1.Panel1.ResumeLayout(false);
            this.kmSplitContainer1.Panel2.ResumeLayout(false);
            ((ISupportInitialize)this.kmSplitContainer1).EndInit();
            this.kmSplitContainer1.ResumeLayout(false);
            this.kmSplitContainer2.Panel1.ResumeLayout(false);
            this.kmSplitContainer2.Panel2.ResumeLayout(false);
            ((ISupportInitialize)this.kmSplitContainer2).EndInit();
            this.kmSplitContainer2.ResumeLayout(false);
            this.linerPanelToolBar.ResumeLayout(false);
            this.ResumeLayout(false);
        }
        #endregion
    }
}
