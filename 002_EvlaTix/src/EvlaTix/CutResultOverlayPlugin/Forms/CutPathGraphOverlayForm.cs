/*
 * Shows, in an MDI child window, a cut path graph for one process chosen from the list the parent
 * supplies, colored by a single trend record against a fixed color bar range. The parent must call
 * Init before the form is shown, because the Shown handler selects the first process. The combo's
 * change handler then builds a CutResultSeq from that process, its target path and the tool
 * number, and loads it into the CutPathGraphs control. Draw refreshes the toolbar and redraws the
 * graph, raising IsDrawing so that refilling the process combo does not start a second load. A
 * click on the graph comes back through ICutPath3DGraphSelectable and marks the program spans that
 * cover that time; the save button writes each graph image to its own PNG file.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.CutResults.CutPaths;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV;
using EvlaTix.ViewerPluginBase;
using IF = Ralvero.Common.Utils;

namespace EvlaTix.CutResultOverlayPlugin.Forms
{
    /// <summary>
    /// 切削パス（工程データ重ね合わせ）画面
    /// </summary>
    public partial class CutPathGraphOverlayForm : MdiChildFormBase, ICutPath3DGraphSelectable
    {
        #region プロパティ

        /// <summary>
        /// （親フォームから設定される）カラーバーレンジ
        /// </summary>
        private Range<double> ColorBarRange { get; set; }

        /// <summary>
        /// （親フォームから設定される）工具制限対応か
        /// </summary>
        private bool IsToolSupport { get; set; }

        /// <summary>
        /// 選択中の加工パス結果
        /// </summary>
        public KMLib.Work.PathResult CurrentPath => Seq.SelectedMc.PathResult;

        /// <summary>
        /// グラフ
        /// </summary>
        private CutPathGraphs Graph => cutPathGraph;

        /// <summary>
        /// 選択している工程
        /// </summary>
        private KMLib.Work.CutResult SelectedProcess => cboSelectProcess.SelectedItem<KMLib.Work.CutResult>();

        /// <summary>
        /// （親フォームから設定される）加工工程情報
        /// </summary>
        private List<KMLib.Work.CutResult> CutResults { get; set; } = new List<KMLib.Work.CutResult>();

        /// <summary>
        /// （親フォームから設定される）工程動向情報リスト
        /// </summary>
        private List<CutResultTrendInfo> TrendInfos { get; set; } = new List<CutResultTrendInfo>();

        /// <summary>
        /// （親フォームから設定される）工具No
        /// </summary>
        private Nameable<int> ToolNo { get; set; } = new Nameable<int>(string.Empty, Tool.InvalidNo);

        /// <summary>
        /// 工程データ
        /// </summary>
        private CutResultSeq Seq { get; set; } = new CutResultSeq();

        /// <summary>
        /// 表示が変更中か
        /// </summary>
        private bool IsDrawing { get; set; }

        #endregion プロパティ

        #region メソッド

        /// <summary>
        /// 初期化処理
        /// </summary>
        public void Init(List<KMLib.Work.CutResult> cutResults, CutResultTrendInfo trendInfo, Range<double> range, bool isToolSupport, Nameable<int> tooNo)
        {
            // Init only stores what the parent passes in; nothing is drawn until the form is
            // shown. The single trend record is wrapped in a list because the display item builder
            // in SelectProcess takes a list.
            CutResults = cutResults;
            TrendInfos = new List<CutResultTrendInfo>() { trendInfo };
            ColorBarRange = range;
            IsToolSupport = isToolSupport;
            ToolNo = tooNo;
        }

        #endregion メソッド

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public CutPathGraphOverlayForm()
        {
            InitializeComponent();
            this.ChangeFont();
            Gui.Init(this);

            // The designer texts are placeholders; the labels, tool tips and title actually shown
            // come from the plugin's string resources by number.
            label2.Text = ResStr(2);
            label1.Text = ResStr(3);
            toolTip1.SetToolTip(btnEdit, ResStr(4));
            toolTip1.SetToolTip(btnSave, ResStr(5));
            Text = ResStr(6);


            // The graph runs as a separate window without movie mode, and reports clicks on its
            // history back to this form through ICutPath3DGraphSelectable.Select.
            Graph.MainForm = Program.Viewer.MainForm as IViewerMainForm;
            Graph.MovieModeSupport = false;
            Graph.IsSeparatedWindow = true;
            Graph.AttachCutPath3DGraphSelectable(this);

            // The graph's own toolbar is moved into this form's toolbar strip, so hiding or
            // disabling linerPanelToolBarArea also hides or disables the graph's buttons.
            Graph.ToolbarControl.Parent = linerPanelToolBarArea;
            linerPanelToolBarArea.SetHorizontalDock(Graph.ToolbarControl, LinerPanelHorizontalDock.WrapContents);

            // A change of work editing mode refreshes only the toolbar buttons, not the graph.
            Graph.WorkEditingModeChanged += (_, _) => DrawToolBar();
            Graph.StateChange += graph_StateChange;
        }

        /// <summary>
        /// メニューID
        /// </summary>
        public override string MenuId => ViewerPlugin.MenuId;


        #region フォーム
    
        /// <summary>
        /// フォームが表示されたとき
        /// </summary>
        private void CutPathGraphOverlayForm_Shown(object sender, EventArgs e)
        {
            // Draw runs first so the combo is filled with the processes; the graph area then stays
            // hidden and the toolbar disabled until a process has been loaded.
            Draw();
            GraphAreaVisible(false);
            ToolBarEnable(false);

            // Setting index 0 raises SelectedIndexChanged and so loads the first process; with no
            // items the setter throws, which is why it is wrapped in ExceptionIgnore.
            _ = Skin.ExceptionIgnore(() => cboSelectProcess.SelectedIndex = 0);
        }
    
        /// <summary>
        /// グラフ状態が変更された場合
        /// </summary>
        private void graph_StateChange(object sender, EventArgs e)
        {
            // グラフ内部状態が変化したため、ツールバーの有効状態を更新
            Invoke(new System.Action(() => ToolBarEnable(Graph.ToolBarEnabled)));
        }

        #endregion フォーム
    
        #region コントロールイベント

        /// <summary>
        /// 工程選択した場合
        /// </summary>
        private void SelectProcess()
        {
            Skin.Progress(ResStr(1), () =>
            {
                // A null selection leaves the current graph as it is.
                if (SelectedProcess == null)
                {
                    return;
                }
                var process = SelectedProcess;

                try
                {
                    // The area is hidden and disabled while the new sequence loads; the toolbar is
                    // enabled again only when the graph raises StateChange, which applies
                    // Graph.ToolBarEnabled.
                    GraphAreaVisible(false);
                    ToolBarEnable(false);

                    // The sequence uses the process's own target path number and the tool number
                    // from Init, which stays Tool.InvalidNo if Init never set one.
                    Seq = new CutResultSeq(process, process.TargetPathNo, ToolNo.Value, true);
                    Graph.Init(Seq, Program.Viewer.Config.CutPathGraphConfig);

                    // When the graph cannot be shown, the finally block still makes the area
                    // visible, but Draw is skipped.
                    if (Graph.CanVisible.Not())
                    {
                        return;
                    }

                    // Every display item built from the trend records is paired with the same
                    // ColorBarRange, so all items share one color scale.
                    var items = CutResultGraphDisplayItem.CreateGraphDisplayItems(new List<CutResultGraphDisplayItem>(), TrendInfos).Select(x => (x, ColorBarRange)).ToList();

                    Graph.DisplayGraphItems = items;
                    // Item 0 stays selected, and any span selection left from the previous process
                    // is cleared.
                    Graph.DisplayGraphItemFixedSelectIndex = 0;
                    Graph.SetSelectedSpans(new List<PrgSpan>());
                }
                finally
                {
                    // In a finally block so the area reappears even if loading throws.
                    GraphAreaVisible(true);
                }

                Draw();
            });
        }

        /// <summary>
        /// グラフ エリアの表示状態を変更する
        /// </summary>
        private void GraphAreaVisible(bool visible)
        {
            // The graph and the toolbar area are always shown or hidden together.
            Graph.Visible = visible;
            linerPanelToolBarArea.Visible = visible;
        }

        /// <summary>
        /// ツールバー エリア有効状態を変更する
        /// </summary>
        /// <param name="enable">有効状態</param>
        private void ToolBarEnable(bool enable)
        {
            // Both the graph's toolbar area and the whole strip, including the combo and buttons,
            // are switched together.
            linerPanelToolBarArea.Enabled = enable;
            linerPanelToolBar.Enabled = enable;
        }

        #endregion コントロールイベント

        #region 内部実装

        /// <summary>
        /// グラフ上の加工履歴が選択された場合
        /// </summary>
        /// <param name="date">日時</param>
        void ICutPath3DGraphSelectable.Select(DateTime date)
        {
            // 加工パスを選択する
            SelectPath(date);
        }

        /// <summary>
        /// 指定した日時の加工履歴を選択する
        /// </summary>
        /// <param name="date">日時</param>
        private void SelectPath(DateTime date)
        {
            // Spans match inclusively at both ends: with spans 10:00–10:05 and 10:05–10:10, a
            // click at 10:05 selects both. A time inside no span yields an empty list, the same
            // value SelectProcess passes to clear the selection.
            var prgSpans = CurrentPath.PrgSpans.Where(x => x.BeginDate <= date && x.EndDate >= date).ToList();

            Graph.SetSelectedSpans(prgSpans);
            Draw();
        }

        /// <summary>
        /// 表示する
        /// </summary>
        private void Draw()
        {
            try
            {
                // IsDrawing is raised before the toolbar refresh refills the process combo; the
                // change handler checks it and returns, so refilling cannot reload the process.
                // The finally block lowers it even if drawing throws.
                IsDrawing = true;
                DrawToolBar();
                // The graph's toolbar is made visible again on every draw.
                Graph.ToolbarControl.Visible = true;
                Graph.Draw();
            }
            finally
            {
                IsDrawing = false;
            }
        }

        /// <summary>
        /// ツールバー表示
        /// </summary>
        private void DrawToolBar()
        {
            btnSave.Enabled = Graph.CanSave;
            // The edit button is enabled when either the settings or the scale can be edited.
            btnEdit.Enabled = Graph.CanEditSetting || Graph.CanEditScale;

            // The combo is refilled on every draw, each process shown by its begin date and time.
            cboSelectProcess.Items.Set(CutResults, x => x.BeginDate.ToYYMMDD_HHMMSS());

            lblTool.Text = ToolNo.Name;
            // The tool name row appears only when tool limits are supported.
            pnlToolInfo.Visible = IsToolSupport;
        }

        #endregion 内部実装

        #region 表示内容変更

        /// <summary>
        /// 工程を選択した場合
        /// </summary>
        private void cboSelectProcess_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Changes raised while Draw is running are ignored; only selections made by the user
            // or by the Shown handler reload the graph.
            if (IsDrawing)
            {
                return;
            }
            SelectProcess();
        }

        #endregion 表示内容変更

        #region GUIイベント

        /// <summary>
        /// 編集
        /// </summary>
        private void btnEdit_Click(object sender, EventArgs e)
        {
            // Redraws after the settings dialog so that edited settings and scale take effect.
            Graph.EditSetting();
            Draw();
        }

        /// <summary>
        /// ファイルに出力
        /// </summary>
        private void btnSave_Click(object sender, EventArgs e)
        {
            // The default name is the document folder plus the current date and time with a .png
            // extension; date and time come from two separate DateTime.Now reads.
            var defaultFile = $"{Program.Viewer.DocPath}\\{DateTime.Now.ToYYMMDD(true)}_{DateTime.Now.ToHHMMSS(true)}.png";
            var saveFile = IF.SelectWriteFile(this, "png", defaultFile);
            // A cancelled dialog gives null or empty, and nothing is written.
            if (saveFile.IsNullOrEmpty())
            {
                return;
            }

            var images = Graph.GetImages();
            // The using declaration disposes every returned image when the method ends, including
            // when a Save throws.
            using var mng = new DisposableManager();
            mng.AddRange(images.Values);

            foreach (var image in images)
            {
                // One file is written per image, with the key added to the chosen name, e.g.
                // C:\out\g.png with key A becomes C:\out\g_A.png (the folder's separator is the system's).
                var dstFileName = Path.Combine(Path.GetDirectoryName(saveFile), $"{Path.GetFileNameWithoutExtension(saveFile)}_{image.Key}{Path.GetExtension(saveFile)}");

                // An exception from one Save ends the loop; files already written stay on disk.
                image.Value.Save(dstFileName);
            }
        }

        #endregion

        #region リソースアクセス

        /// <summary>
        ///  文字列リソースを取得
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(CutPathGraphOverlayForm), no);

        #endregion リソースアクセス

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            // components holds toolTip1, so disposing it removes the tool tips along with the
            // form.
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
    
        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// このメソッドの内容をコード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(CutPathGraphOverlayForm));
            this.pnlGraphs = new System.Windows.Forms.Panel();
            this.cutPathGraph = new EvlaTix.KMLib.CutResults.CutPaths.CutPathGraphs();
            this.panel2 = new System.Windows.Forms.Panel();
            this.linerPanelToolBar = new Ralvero.Common.UI.LinerPanel();
            this.linerPanelToolBarArea = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lblTool = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.cboSelectProcess = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnEdit = new EvlaTix.KMLib.Controls.KmButton();
            this.btnSave = new EvlaTix.KMLib.Controls.KmButton();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.pnlToolInfo = new Ralvero.Common.UI.LinerPanel();
            this.pnlMain.SuspendLayout();
            this.pnlGraphs.SuspendLayout();
            this.linerPanelToolBar.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlToolInfo.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.Location = new System.Drawing.Point(0, 0);
            this.pnlConfig.Size = new System.Drawing.Size(250, 653);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlGraphs);
            this.pnlMain.Location = new System.Drawing.Point(0, 0);
            this.pnlMain.Size = new System.Drawing.Size(1200, 601);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 601);
            this.pnlBottom.Size = new System.Drawing.Size(1200, 0);
            // 
            // pnlGraphs
            // 
            this.pnlGraphs.Controls.Add(this.cutPathGraph);
            this.pnlGraphs.Controls.Add(this.panel2);
            this.pnlGraphs.Controls.Add(this.linerPanelToolBar);
            this.pnlGraphs.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlGraphs.Location = new System.Drawing.Point(0, 0);
            this.pnlGraphs.Margin = new System.Windows.Forms.Padding(5, 4, 5, 4);
            this.pnlGraphs.Name = "pnlGraphs";
            this.pnlGraphs.Size = new System.Drawing.Size(1200, 601);
            this.pnlGraphs.TabIndex = 2;
            // 
            // cutPathGraph
            // 
            this.cutPathGraph.DisplayGraphItemFixedSelectIndex = -1;
            this.cutPathGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.cutPathGraph.IsMoveToOriginMode = false;
            this.cutPathGraph.IsSeparatedWindow = false;
            this.cutPathGraph.IsWorkEditingMode = false;
            this.cutPathGraph.Location = new System.Drawing.Point(0, 41);
            this.cutPathGraph.MainForm = null;
            this.cutPathGraph.Margin = new System.Windows.Forms.Padding(6, 5, 6, 5);
            this.cutPathGraph.MovieModeSupport = false;
            this.cutPathGraph.Name = "cutPathGraph";
            this.cutPathGraph.Size = new System.Drawing.Size(1200, 560);
            this.cutPathGraph.TabIndex = 2;
            // 
            // panel2
            // 
            this.panel2.BackColor = System.Drawing.SystemColors.ControlDark;
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(0, 40);
            this.panel2.Margin = new System.Windows.Forms.Padding(5, 4, 5, 4);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(1200, 1);
            this.panel2.TabIndex = 6;
            // 
            // linerPanelToolBar
            // 
            this.linerPanelToolBar.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.linerPanelToolBar.Controls.Add(this.linerPanelToolBarArea);
            this.linerPanelToolBar.Controls.Add(this.pnlToolInfo);
            this.linerPanelToolBar.Controls.Add(this.panel1);
            this.linerPanelToolBar.Controls.Add(this.cboSelectProcess);
            this.linerPanelToolBar.Controls.Add(this.label1);
            this.linerPanelToolBar.Controls.Add(this.panel3);
            this.linerPanelToolBar.Controls.Add(this.btnEdit);
            this.linerPanelToolBar.Controls.Add(this.btnSave);
            this.linerPanelToolBar.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanelToolBar.Header.FontSize = 0F;
            this.linerPanelToolBar.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanelToolBar.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanelToolBar.Header.Text = "";
            this.linerPanelToolBar.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanelToolBar.Header.Visible = false;
            this.linerPanelToolBar.Header.Width = 150;
            this.linerPanelToolBar.Location = new System.Drawing.Point(0, 0);
            this.linerPanelToolBar.Margin = new System.Windows.Forms.Padding(5, 4, 5, 4);
            this.linerPanelToolBar.Name = "linerPanelToolBar";
            this.linerPanelToolBar.Size = new System.Drawing.Size(1200, 40);
            this.linerPanelToolBar.TabIndex = 1;
            this.linerPanelToolBar.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelToolBar.UnderlineVisible = false;
            // 
            // linerPanelToolBarArea
            // 
            this.linerPanelToolBarArea.Header.FontSize = 0F;
            this.linerPanelToolBarArea.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanelToolBarArea.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanelToolBarArea.Header.Text = "";
            this.linerPanelToolBarArea.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanelToolBarArea.Header.Visible = false;
            this.linerPanelToolBarArea.Header.Width = 150;
            this.linerPanelToolBar.SetHorizontalDock(this.linerPanelToolBarArea, Ralvero.Common.UI.LinerPanelHorizontalDock.WrapContents);
            this.linerPanelToolBarArea.Location = new System.Drawing.Point(485, 0);
            this.linerPanelToolBarArea.Margin = new System.Windows.Forms.Padding(5, 4, 5, 4);
            this.linerPanelToolBarArea.Name = "linerPanelToolBarArea";
            this.linerPanelToolBarArea.Size = new System.Drawing.Size(715, 40);
            this.linerPanelToolBarArea.TabIndex = 4;
            this.linerPanelToolBarArea.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelToolBarArea.UnderlineVisible = false;
            this.linerPanelToolBar.SetVerticalDock(this.linerPanelToolBarArea, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // linerPanel1
            // 
            this.linerPanel1.AutoSize = true;
            this.linerPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel1.BackColor = System.Drawing.Color.Transparent;
            this.linerPanel1.Controls.Add(this.lblTool);
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.pnlToolInfo.SetHorizontalDock(this.linerPanel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanel1.Location = new System.Drawing.Point(59, 0);
            this.linerPanel1.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel1.MinimumSize = new System.Drawing.Size(0, 26);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel1.Size = new System.Drawing.Size(105, 26);
            this.linerPanel1.TabIndex = 12;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = true;
            this.pnlToolInfo.SetVerticalDock(this.linerPanel1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // lblTool
            // 
            this.lblTool.AutoSize = true;
            this.lblTool.BackColor = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.lblTool, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblTool.Location = new System.Drawing.Point(0, 4);
            this.lblTool.Margin = new System.Windows.Forms.Padding(5, 0, 5, 0);
            this.lblTool.MinimumSize = new System.Drawing.Size(100, 0);
            this.lblTool.Name = "lblTool";
            this.lblTool.Size = new System.Drawing.Size(100, 16);
            this.lblTool.TabIndex = 11;
            this.lblTool.Text = "***";
            this.lblTool.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.lblTool, Ralvero.Common.UI.LinerPanelVerticalDock.Filling);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.BackColor = System.Drawing.Color.Transparent;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlToolInfo.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(0, 7);
            this.label2.Margin = new System.Windows.Forms.Padding(5, 0, 5, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(59, 13);
            this.label2.TabIndex = 9;
            this.label2.Text = "||工具制限||";
            this.pnlToolInfo.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Filling);
            // 
            // panel1
            // 
            this.linerPanelToolBar.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(313, 0);
            this.panel1.Margin = new System.Windows.Forms.Padding(5, 4, 5, 4);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(8, 40);
            this.panel1.TabIndex = 8;
            this.linerPanelToolBar.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // cboSelectProcess
            // 
            this.cboSelectProcess.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboSelectProcess.FormattingEnabled = true;
            this.linerPanelToolBar.SetHorizontalDock(this.cboSelectProcess, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboSelectProcess.Location = new System.Drawing.Point(113, 8);
            this.cboSelectProcess.Margin = new System.Windows.Forms.Padding(5, 4, 5, 4);
            this.cboSelectProcess.Name = "cboSelectProcess";
            this.cboSelectProcess.Size = new System.Drawing.Size(200, 24);
            this.cboSelectProcess.TabIndex = 0;
            this.linerPanelToolBar.SetVerticalDock(this.cboSelectProcess, Ralvero.Common.UI.LinerPanelVerticalDock.Filling);
            this.cboSelectProcess.SelectedIndexChanged += new System.EventHandler(this.cboSelectProcess_SelectedIndexChanged);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.BackColor = System.Drawing.Color.Transparent;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanelToolBar.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(80, 14);
            this.label1.Margin = new System.Windows.Forms.Padding(5, 0, 5, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(33, 13);
            this.label1.TabIndex = 7;
            this.label1.Text = "||工程||";
            this.linerPanelToolBar.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Filling);
            // 
            // panel3
            // 
            this.linerPanelToolBar.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(72, 0);
            this.panel3.Margin = new System.Windows.Forms.Padding(5, 4, 5, 4);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(8, 40);
            this.panel3.TabIndex = 6;
            this.linerPanelToolBar.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // btnEdit
            // 
            this.btnEdit.BackColor = System.Drawing.Color.Transparent;
            this.btnEdit.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEdit.BackgroundImage")));
            this.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEdit.BackgroundSize = 0;
            this.btnEdit.DisabledImage = null;
            this.btnEdit.EnabledImage = null;
            this.btnEdit.FillColor = System.Drawing.Color.Transparent;
            this.btnEdit.FillColor2 = System.Drawing.Color.Transparent;
            this.btnEdit.FlatAppearance.BorderSize = 0;
            this.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanelToolBar.SetHorizontalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEdit.Image = ((System.Drawing.Image)(resources.GetObject("btnEdit.Image")));
            this.btnEdit.Location = new System.Drawing.Point(36, 0);
            this.btnEdit.Margin = new System.Windows.Forms.Padding(5, 4, 5, 4);
            this.btnEdit.Name = "btnEdit";
            this.btnEdit.Size = new System.Drawing.Size(36, 40);
            this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnEdit.TabIndex = 2;
            this.toolTip1.SetToolTip(this.btnEdit, "||設定||");
            this.btnEdit.UseVisualStyleBackColor = false;
            this.linerPanelToolBar.SetVerticalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
            // 
            // btnSave
            // 
            this.btnSave.BackColor = System.Drawing.Color.Transparent;
            this.btnSave.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSave.BackgroundImage")));
            this.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSave.BackgroundSize = 0;
            this.btnSave.DisabledImage = null;
            this.btnSave.EnabledImage = null;
            this.btnSave.FillColor = System.Drawing.Color.Transparent;
            this.btnSave.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSave.FlatAppearance.BorderSize = 0;
            this.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnSave.Font = new System.Drawing.Font("MS UI Gothic", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanelToolBar.SetHorizontalDock(this.btnSave, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnSave.Image = ((System.Drawing.Image)(resources.GetObject("btnSave.Image")));
            this.btnSave.Location = new System.Drawing.Point(0, 0);
            this.btnSave.Margin = new System.Windows.Forms.Padding(5, 4, 5, 4);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(36, 40);
            this.btnSave.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnSave.TabIndex = 3;
            this.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.toolTip1.SetToolTip(this.btnSave, "||グラフ保存||");
            this.btnSave.UseVisualStyleBackColor = false;
            this.linerPanelToolBar.SetVerticalDock(this.btnSave, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // pnlToolInfo
            // 
            this.pnlToolInfo.AutoSize = true;
            this.pnlToolInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlToolInfo.BackColor = System.Drawing.Color.Transparent;
            this.pnlToolInfo.Controls.Add(this.linerPanel1);
            this.pnlToolInfo.Controls.Add(this.label2);
            this.pnlToolInfo.Header.FontSize = 0F;
            this.pnlToolInfo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlToolInfo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlToolInfo.Header.Text = "";
            this.pnlToolInfo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlToolInfo.Header.Visible = false;
            this.pnlToolInfo.Header.Width = 150;
            this.linerPanelToolBar.SetHorizontalDock(this.pnlToolInfo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlToolInfo.Location = new System.Drawing.Point(321, 7);
            this.pnlToolInfo.Margin = new System.Windows.Forms.Padding(0);
            this.pnlToolInfo.MinimumSize = new System.Drawing.Size(0, 26);
            this.pnlToolInfo.Name = "pnlToolInfo";
            this.pnlToolInfo.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlToolInfo.Size = new System.Drawing.Size(164, 27);
            this.pnlToolInfo.TabIndex = 13;
            this.pnlToolInfo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlToolInfo.UnderlineVisible = false;
            this.linerPanelToolBar.SetVerticalDock(this.pnlToolInfo, Ralvero.Common.UI.LinerPanelVerticalDock.Filling);
            // 
            // CutPathGraphOverlayForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1200, 601);
            this.ConfigPanelVisible = false;
            this.ConfigTitleVisible = false;
            this.DoubleBuffered = true;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Margin = new System.Windows.Forms.Padding(5, 4, 5, 4);
            this.Name = "CutPathGraphOverlayForm";
            this.ShowIcon = false;
            this.Text = "||切削パス [工程データ重ね合わせ]||";
            this.ToolPanelVisible = false;
            this.Shown += new System.EventHandler(this.CutPathGraphOverlayForm_Shown);
            this.pnlMain.ResumeLayout(false);
            this.pnlGraphs.ResumeLayout(false);
            this.linerPanelToolBar.ResumeLayout(false);
            this.linerPanelToolBar.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.pnlToolInfo.ResumeLayout(false);
            this.pnlToolInfo.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion Windows フォーム デザイナーで生成されたコード

        #region GUIオブジェクト
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.Panel pnlGraphs;
        /// <summary>
        /// cutPathGraph is the control behind the Graph property; its designer values for MainForm
        /// and IsSeparatedWindow are replaced in the constructor.
        /// </summary>
        private CutPathGraphs cutPathGraph;
        private System.Windows.Forms.Panel panel2;
        private LinerPanel linerPanelToolBar;
        private LinerPanel linerPanelToolBarArea;
        private System.Windows.Forms.ComboBox cboSelectProcess;
        private System.Windows.Forms.Panel panel3;
        private KmButton btnEdit;
        private KmButton btnSave;
        private System.Windows.Forms.ToolTip toolTip1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label lblTool;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel panel1;
        private LinerPanel linerPanel1;
        private LinerPanel pnlToolInfo;
        #endregion GUIオブジェクト
    }
}
