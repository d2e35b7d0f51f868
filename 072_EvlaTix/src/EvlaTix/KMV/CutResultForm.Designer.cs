using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.CutResults;

namespace EvlaTix.KMV {
  partial class CutResultForm {
    /// <summary>
    /// 必要なデザイナー変数です。
    /// </summary>
    private System.ComponentModel.IContainer components = null;

    /// <summary>
    /// 使用中のリソースをすべてクリーンアップします。
    /// </summary>
    /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
    protected override void Dispose(bool disposing) {
      if (disposing && (components != null)) {
        components.Dispose();
      }
      base.Dispose(disposing);
    }

    #region Windows Form のデザイナーで生成されたコード

    /// <summary>
    /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
    /// コード エディターで変更しないでください。
    /// </summary>
    private void InitializeComponent() {
      this.components = new System.ComponentModel.Container();
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(CutResultForm));
      EvlaTix.KMLib.CutResults.CutResultSearchConfig cutResultSearchConfig1 = new EvlaTix.KMLib.CutResults.CutResultSearchConfig();
      this.btnMenu = new EvlaTix.KMLib.Controls.KmButton();
      this.cntMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
      this.tsmOutputTimeStudy = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmCompareTimeStudies = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmOutputCutResult = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmFftOut = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmLoadEqualize = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmShowTools = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmWelder3D = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmExcelCheckSheet = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmSameProcessSearch = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmProcessOverlap = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmNeckProcessSearch = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmProcessSupplement = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmChipFragPrg = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmToolList = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmProgramEvaluation = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmCalcHobCondition = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmAbnormalDetectionAiLearning = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmChatterSuppressionPrg = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmHighSamplingDataSetting = new System.Windows.Forms.ToolStripMenuItem();
      this.split = new EvlaTix.KMLib.Controls.KmSplitContainer();
      this.panel4 = new System.Windows.Forms.Panel();
      this.graph = new EvlaTix.KMV.CutResultForms.CutGraphViewer();
      this.pnlSubView = new System.Windows.Forms.Panel();
      this.prgView = new EvlaTix.KMV.CutPrgView();
      this.toolView = new EvlaTix.KMV.CutToolView();
      this.errView = new EvlaTix.KMV.CutErrView();
      this.toolTip = new System.Windows.Forms.ToolTip(this.components);
      this.pnlUnregisterdToolsInfo = new System.Windows.Forms.Panel();
      this.panel1 = new Ralvero.Common.UI.LinerPanel();
      this.lblUnregisterdToolsInfo = new System.Windows.Forms.Label();
      this.editor = new Ralvero.Common.UI.Editor(this.components);
      this.outputShortcutFileCtrl1 = new EvlaTix.KMLib.Controls.OutputShortcutFileCtrl();
      this.ctrlSearch = new EvlaTix.KMLib.CutResults.CutResultSearchCtrl();
      this.btnFftData = new EvlaTix.KMLib.Controls.KmButton();
      this.btnFftExcelOut = new EvlaTix.KMLib.Controls.KmButton();
      this.btnHighSampling = new EvlaTix.KMLib.Controls.KmButton();
      this.cntHighSample = new System.Windows.Forms.ContextMenuStrip(this.components);
      this.tsmShowHighSampleData = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmHighSampleOutToExcel = new System.Windows.Forms.ToolStripMenuItem();
      this.tsmHighSampleOutToCsv = new System.Windows.Forms.ToolStripMenuItem();
      this.pnlConfig.SuspendLayout();
      this.pnlTool.SuspendLayout();
      this.pnlMain.SuspendLayout();
      this.cntMenu.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.split)).BeginInit();
      this.split.Panel1.SuspendLayout();
      this.split.Panel2.SuspendLayout();
      this.split.SuspendLayout();
      this.panel4.SuspendLayout();
      this.pnlSubView.SuspendLayout();
      this.pnlUnregisterdToolsInfo.SuspendLayout();
      this.panel1.SuspendLayout();
      this.cntHighSample.SuspendLayout();
      this.SuspendLayout();
      // 
      // pnlConfig
      // 
      this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
      this.pnlConfig.Controls.Add(this.ctrlSearch);
      this.pnlConfig.Size = new System.Drawing.Size(200, 793);
      // 
      // pnlTool
      // 
      this.pnlTool.Controls.Add(this.pnlUnregisterdToolsInfo);
      this.pnlTool.Controls.Add(this.btnHighSampling);
      this.pnlTool.Controls.Add(this.btnFftExcelOut);
      this.pnlTool.Controls.Add(this.btnFftData);
      this.pnlTool.Controls.Add(this.outputShortcutFileCtrl1);
      this.pnlTool.Controls.Add(this.btnMenu);
      this.pnlTool.Size = new System.Drawing.Size(1264, 34);
      // 
      // pnlMain
      // 
      this.pnlMain.Controls.Add(this.split);
      this.pnlMain.Location = new System.Drawing.Point(210, 38);
      this.pnlMain.Size = new System.Drawing.Size(1054, 823);
      // 
      // pnlBottom
      // 
      this.pnlBottom.Location = new System.Drawing.Point(210, 861);
      this.pnlBottom.Size = new System.Drawing.Size(1054, 0);
      // 
      // btnMenu
      // 
      this.btnMenu.AutoSize = true;
      this.btnMenu.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.btnMenu.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMenu.BackgroundImage")));
      this.btnMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.btnMenu.BackgroundSize = 0;
      this.btnMenu.DisabledImage = null;
      this.btnMenu.Dock = System.Windows.Forms.DockStyle.Left;
      this.btnMenu.EnabledImage = null;
      this.btnMenu.FillColor = System.Drawing.Color.Transparent;
      this.btnMenu.FillColor2 = System.Drawing.Color.Transparent;
      this.btnMenu.Image = global::EvlaTix.KMV.Properties.Resources.Menu20;
      this.btnMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
      this.btnMenu.Location = new System.Drawing.Point(2, 2);
      this.btnMenu.MinimumSize = new System.Drawing.Size(150, 0);
      this.btnMenu.Name = "btnMenu";
      this.btnMenu.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
      this.btnMenu.Size = new System.Drawing.Size(151, 30);
      this.btnMenu.Style = Ralvero.Common.UI.ButtonStyle.Button;
      this.btnMenu.TabIndex = 8;
      this.btnMenu.Text = "||各種操作||";
      this.btnMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
      this.btnMenu.UseVisualStyleBackColor = true;
      this.btnMenu.Click += new System.EventHandler(this.btnMenu_Click);
      // 
      // cntMenu
      // 
      this.cntMenu.Font = new System.Drawing.Font("Meiryo UI", 12F);
      this.cntMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmOutputTimeStudy,
            this.tsmCompareTimeStudies,
            this.tsmOutputCutResult,
            this.tsmFftOut,
            this.tsmLoadEqualize,
            this.tsmShowTools,
            this.tsmWelder3D,
            this.tsmExcelCheckSheet,
            this.tsmSameProcessSearch,
            this.tsmProcessOverlap,
            this.tsmNeckProcessSearch,
            this.tsmProcessSupplement,
            this.tsmChipFragPrg,
            this.tsmToolList,
            this.tsmProgramEvaluation,
            this.tsmCalcHobCondition,
            this.tsmAbnormalDetectionAiLearning,
            this.tsmChatterSuppressionPrg,
            this.tsmHighSamplingDataSetting});
      this.cntMenu.Name = "cntMenu";
      this.cntMenu.Size = new System.Drawing.Size(334, 436);
      // 
      // tsmOutputTimeStudy
      // 
      this.tsmOutputTimeStudy.Image = global::EvlaTix.KMV.Properties.Resources.Report;
      this.tsmOutputTimeStudy.Name = "tsmOutputTimeStudy";
      this.tsmOutputTimeStudy.Size = new System.Drawing.Size(333, 24);
      this.tsmOutputTimeStudy.Text = "||工程設計書出力||";
      this.tsmOutputTimeStudy.Click += new System.EventHandler(this.tsmOutputTimeStudy_Click);
      // 
      // tsmCompareTimeStudies
      // 
      this.tsmCompareTimeStudies.Image = global::EvlaTix.KMV.Properties.Resources.ReportComparison;
      this.tsmCompareTimeStudies.Name = "tsmCompareTimeStudies";
      this.tsmCompareTimeStudies.Size = new System.Drawing.Size(333, 24);
      this.tsmCompareTimeStudies.Text = "||設計書比較||";
      this.tsmCompareTimeStudies.Click += new System.EventHandler(this.tsmCompareTimeStudies_Click);
      // 
      // tsmOutputCutResult
      // 
      this.tsmOutputCutResult.Image = global::EvlaTix.KMV.Properties.Resources.Excel;
      this.tsmOutputCutResult.Name = "tsmOutputCutResult";
      this.tsmOutputCutResult.Size = new System.Drawing.Size(333, 24);
      this.tsmOutputCutResult.Text = "||測定データExcel出力||";
      this.tsmOutputCutResult.Click += new System.EventHandler(this.tsmOutputCutResult_Click);
      // 
      // tsmFftOut
      // 
      this.tsmFftOut.Image = global::EvlaTix.KMV.Properties.Resources.Excel;
      this.tsmFftOut.Name = "tsmFftOut";
      this.tsmFftOut.Size = new System.Drawing.Size(333, 24);
      this.tsmFftOut.Text = "||FFTデータExcel出力||";
      this.tsmFftOut.Click += new System.EventHandler(this.tsmFftOut_Click);
      // 
      // tsmLoadEqualize
      // 
      this.tsmLoadEqualize.Image = global::EvlaTix.KMV.Properties.Resources.CuttingForceStabilized;
      this.tsmLoadEqualize.Name = "tsmLoadEqualize";
      this.tsmLoadEqualize.Size = new System.Drawing.Size(333, 24);
      this.tsmLoadEqualize.Text = "||切削抵抗一定化NCプログラム出力||";
      this.tsmLoadEqualize.Click += new System.EventHandler(this.tsmLoadEqualize_Click);
      // 
      // tsmShowTools
      // 
      this.tsmShowTools.Image = global::EvlaTix.KMV.Properties.Resources.ManageCuttingTools;
      this.tsmShowTools.Name = "tsmShowTools";
      this.tsmShowTools.Size = new System.Drawing.Size(333, 24);
      this.tsmShowTools.Text = "||使用した登録工具一覧表示||";
      this.tsmShowTools.Click += new System.EventHandler(this.tsmShowTools_Click);
      // 
      // tsmWelder3D
      // 
      this.tsmWelder3D.Name = "tsmWelder3D";
      this.tsmWelder3D.Size = new System.Drawing.Size(333, 24);
      this.tsmWelder3D.Click += new System.EventHandler(this.tsmWelder3D_Click);
      // 
      // tsmExcelCheckSheet
      // 
      this.tsmExcelCheckSheet.Image = global::EvlaTix.KMV.Properties.Resources.Excel;
      this.tsmExcelCheckSheet.Name = "tsmExcelCheckSheet";
      this.tsmExcelCheckSheet.Size = new System.Drawing.Size(333, 24);
      this.tsmExcelCheckSheet.Text = "||Excelチェックシート出力||";
      this.tsmExcelCheckSheet.Click += new System.EventHandler(this.tsmExcelCheckSheet_Click);
      // 
      // tsmSameProcessSearch
      // 
      this.tsmSameProcessSearch.Image = global::EvlaTix.KMV.Properties.Resources.ProcessEnd;
      this.tsmSameProcessSearch.Name = "tsmSameProcessSearch";
      this.tsmSameProcessSearch.Size = new System.Drawing.Size(333, 24);
      this.tsmSameProcessSearch.Text = "||同一工程検索||";
      this.tsmSameProcessSearch.Click += new System.EventHandler(this.tsmSameProcessSearch_Click);
      // 
      // tsmProcessOverlap
      // 
      this.tsmProcessOverlap.Image = global::EvlaTix.KMV.Properties.Resources.SuperimposeData;
      this.tsmProcessOverlap.Name = "tsmProcessOverlap";
      this.tsmProcessOverlap.Size = new System.Drawing.Size(333, 24);
      this.tsmProcessOverlap.Text = "||工程データ重ね合わせ||";
      this.tsmProcessOverlap.Click += new System.EventHandler(this.tsmProcessOverlap_Click);
      // 
      // tsmNeckProcessSearch
      // 
      this.tsmNeckProcessSearch.Image = global::EvlaTix.KMV.Properties.Resources.BottleneckSearch;
      this.tsmNeckProcessSearch.Name = "tsmNeckProcessSearch";
      this.tsmNeckProcessSearch.Size = new System.Drawing.Size(333, 24);
      this.tsmNeckProcessSearch.Text = "||ネック工程検索||";
      this.tsmNeckProcessSearch.Click += new System.EventHandler(this.tsmNeckProcessSearch_Click);
      // 
      // tsmProcessSupplement
      // 
      this.tsmProcessSupplement.Image = global::EvlaTix.KMV.Properties.Resources.ProcessSupplement;
      this.tsmProcessSupplement.Name = "tsmProcessSupplement";
      this.tsmProcessSupplement.Size = new System.Drawing.Size(333, 24);
      this.tsmProcessSupplement.Text = "||補足データ||";
      this.tsmProcessSupplement.Click += new System.EventHandler(this.tsmProcessSupplement_Click);
      // 
      // tsmChipFragPrg
      // 
      this.tsmChipFragPrg.Image = global::EvlaTix.KMV.Properties.Resources.ChipFlagmentForm;
      this.tsmChipFragPrg.Name = "tsmChipFragPrg";
      this.tsmChipFragPrg.Size = new System.Drawing.Size(333, 24);
      this.tsmChipFragPrg.Text = "||切屑分断プログラム作成||";
      this.tsmChipFragPrg.Click += new System.EventHandler(this.tsmChipFragPrg_Click);
      // 
      // tsmToolList
      // 
      this.tsmToolList.Image = ((System.Drawing.Image)(resources.GetObject("tsmToolList.Image")));
      this.tsmToolList.Name = "tsmToolList";
      this.tsmToolList.Size = new System.Drawing.Size(333, 24);
      this.tsmToolList.Text = "||工具リスト編集||";
      this.tsmToolList.Click += new System.EventHandler(this.tsmToolList_Click);
      // 
      // tsmProgramEvaluation
      // 
      this.tsmProgramEvaluation.Image = global::EvlaTix.KMV.Properties.Resources.ProgramEvaluation;
      this.tsmProgramEvaluation.Name = "tsmProgramEvaluation";
      this.tsmProgramEvaluation.Size = new System.Drawing.Size(333, 24);
      this.tsmProgramEvaluation.Text = "||プログラム評価||";
      this.tsmProgramEvaluation.Click += new System.EventHandler(this.tsmProgramEvaluation_Click);
      // 
      // tsmCalcHobCondition
      // 
      this.tsmCalcHobCondition.Image = global::EvlaTix.KMV.Properties.Resources.CalcCutConditionOnHob_Menu;
      this.tsmCalcHobCondition.Name = "tsmCalcHobCondition";
      this.tsmCalcHobCondition.Size = new System.Drawing.Size(333, 24);
      this.tsmCalcHobCondition.Text = "||ホブ盤加工条件算出||";
      this.tsmCalcHobCondition.Click += new System.EventHandler(this.tsmCalcHobCondition_Click);
      // 
      // tsmAbnormalDetectionAiLearning
      // 
      this.tsmAbnormalDetectionAiLearning.Image = global::EvlaTix.KMV.Properties.Resources.AbnormalDetectionAiLearning;
      this.tsmAbnormalDetectionAiLearning.Name = "tsmAbnormalDetectionAiLearning";
      this.tsmAbnormalDetectionAiLearning.Size = new System.Drawing.Size(333, 24);
      this.tsmAbnormalDetectionAiLearning.Text = "||異常検知AI作成||";
      this.tsmAbnormalDetectionAiLearning.Click += new System.EventHandler(this.tsmAbnormalDetectionAiLearning_Click);
      // 
      // tsmChatterSuppressionPrg
      // 
      this.tsmChatterSuppressionPrg.Image = global::EvlaTix.KMV.Properties.Resources.ChatterSuppressionPrg;
      this.tsmChatterSuppressionPrg.Name = "tsmChatterSuppressionPrg";
      this.tsmChatterSuppressionPrg.Size = new System.Drawing.Size(333, 24);
      this.tsmChatterSuppressionPrg.Text = "||びびり抑制プログラム||";
      this.tsmChatterSuppressionPrg.Click += new System.EventHandler(this.tsmChatterSuppressionPrg_Click);
      // 
      // tsmHighSamplingDataSetting
      // 
      this.tsmHighSamplingDataSetting.Image = global::EvlaTix.KMV.Properties.Resources.HighSamplingMenuIcon;
      this.tsmHighSamplingDataSetting.Name = "tsmHighSamplingDataSetting";
      this.tsmHighSamplingDataSetting.Size = new System.Drawing.Size(333, 24);
      this.tsmHighSamplingDataSetting.Text = "||高サンプリング測定設定||";
      this.tsmHighSamplingDataSetting.Click += new System.EventHandler(this.tsmHighSamplingDataSetting_Click);
      // 
      // split
      // 
      this.split.BackColor = System.Drawing.SystemColors.Control;
      this.split.CanExpand = true;
      this.split.Dock = System.Windows.Forms.DockStyle.Fill;
      this.split.FixedPanel = System.Windows.Forms.FixedPanel.Panel2;
      this.split.Location = new System.Drawing.Point(0, 0);
      this.split.MouseOverSplitterColor = System.Drawing.Color.Empty;
      this.split.Name = "split";
      this.split.Orientation = System.Windows.Forms.Orientation.Horizontal;
      // 
      // split.Panel1
      // 
      this.split.Panel1.Controls.Add(this.panel4);
      this.split.Panel1MinSize = 0;
      // 
      // split.Panel2
      // 
      this.split.Panel2.Controls.Add(this.pnlSubView);
      this.split.Panel2MinSize = 0;
      this.split.Size = new System.Drawing.Size(1054, 823);
      this.split.SplitterDistance = 303;
      this.split.SplitterWidth = 10;
      this.split.TabIndex = 15;
      this.split.TabStop = false;
      // 
      // panel4
      // 
      this.panel4.Controls.Add(this.graph);
      this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
      this.panel4.Location = new System.Drawing.Point(0, 0);
      this.panel4.Name = "panel4";
      this.panel4.Size = new System.Drawing.Size(1054, 303);
      this.panel4.TabIndex = 15;
      // 
      // graph
      // 
      this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
      this.graph.EnableErrGraph = true;
      this.graph.EnableTimeChartGraph = true;
      this.graph.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.graph.GraphConfigEnabled = true;
      this.graph.GraphLengthUnit = GalleVio.Enums.LengthUnitType.MILLMETER;
      this.graph.IsMultiEqualize = false;
      this.graph.Location = new System.Drawing.Point(0, 0);
      this.graph.Margin = new System.Windows.Forms.Padding(0);
      this.graph.MaxLineEnabled = true;
      this.graph.MaxValue = 0;
      this.graph.Name = "graph";
      this.graph.SeriesSettingConfigButtonVisible = true;
      this.graph.Size = new System.Drawing.Size(1054, 303);
      this.graph.TabIndex = 13;
      this.graph.ToolNo = -1;
      this.graph.GraphClick += new System.EventHandler<EvlaTix.KMLib.CutResults.DateTimeEventArg>(this.graph_GraphClick);
      // 
      // pnlSubView
      // 
      this.pnlSubView.Controls.Add(this.prgView);
      this.pnlSubView.Controls.Add(this.toolView);
      this.pnlSubView.Controls.Add(this.errView);
      this.pnlSubView.Dock = System.Windows.Forms.DockStyle.Fill;
      this.pnlSubView.Location = new System.Drawing.Point(0, 0);
      this.pnlSubView.Margin = new System.Windows.Forms.Padding(0);
      this.pnlSubView.Name = "pnlSubView";
      this.pnlSubView.Size = new System.Drawing.Size(1054, 510);
      this.pnlSubView.TabIndex = 12;
      // 
      // prgView
      // 
      this.prgView.DefaultGraphParent = null;
      this.prgView.Dock = System.Windows.Forms.DockStyle.Fill;
      this.prgView.InnerVisible = false;
      this.prgView.Location = new System.Drawing.Point(0, 0);
      this.prgView.Margin = new System.Windows.Forms.Padding(4);
      this.prgView.Name = "prgView";
      this.prgView.Size = new System.Drawing.Size(1054, 510);
      this.prgView.TabIndex = 10;
      this.prgView.HighLightChange += new System.EventHandler(this.prgView_HighLightChange);
      // 
      // toolView
      // 
      this.toolView.Dock = System.Windows.Forms.DockStyle.Fill;
      this.toolView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.toolView.Location = new System.Drawing.Point(0, 0);
      this.toolView.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
      this.toolView.Name = "toolView";
      this.toolView.Size = new System.Drawing.Size(1054, 510);
      this.toolView.TabIndex = 11;
      this.toolView.ToolInfos = null;
      this.toolView.HighLightChange += new System.EventHandler(this.toolView_HighLightChange);
      // 
      // errView
      // 
      this.errView.Dock = System.Windows.Forms.DockStyle.Fill;
      this.errView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.errView.Location = new System.Drawing.Point(0, 0);
      this.errView.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
      this.errView.Name = "errView";
      this.errView.Size = new System.Drawing.Size(1054, 510);
      this.errView.TabIndex = 14;
      this.errView.HighLightChange += new System.EventHandler(this.errView_HighLightChange);
      // 
      // pnlUnregisterdToolsInfo
      // 
      this.pnlUnregisterdToolsInfo.Controls.Add(this.panel1);
      this.pnlUnregisterdToolsInfo.Dock = System.Windows.Forms.DockStyle.Fill;
      this.pnlUnregisterdToolsInfo.Location = new System.Drawing.Point(802, 2);
      this.pnlUnregisterdToolsInfo.Name = "pnlUnregisterdToolsInfo";
      this.pnlUnregisterdToolsInfo.Padding = new System.Windows.Forms.Padding(2);
      this.pnlUnregisterdToolsInfo.Size = new System.Drawing.Size(460, 30);
      this.pnlUnregisterdToolsInfo.TabIndex = 10;
      // 
      // panel1
      // 
      this.panel1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("panel1.BackgroundImage")));
      this.panel1.Controls.Add(this.lblUnregisterdToolsInfo);
      this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
      this.panel1.Header.FontSize = 0F;
      this.panel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.panel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.panel1.Header.Text = "";
      this.panel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.panel1.Header.Visible = false;
      this.panel1.Header.Width = 150;
      this.panel1.Location = new System.Drawing.Point(2, 2);
      this.panel1.Name = "panel1";
      this.panel1.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
      this.panel1.Size = new System.Drawing.Size(456, 26);
      this.panel1.TabIndex = 1;
      this.panel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.panel1.UnderlineVisible = false;
      // 
      // lblUnregisterdToolsInfo
      // 
      this.lblUnregisterdToolsInfo.AutoEllipsis = true;
      this.lblUnregisterdToolsInfo.AutoSize = true;
      this.lblUnregisterdToolsInfo.BackColor = System.Drawing.Color.Transparent;
      this.lblUnregisterdToolsInfo.ForeColor = System.Drawing.Color.Black;
      this.panel1.SetHorizontalDock(this.lblUnregisterdToolsInfo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
      this.lblUnregisterdToolsInfo.Location = new System.Drawing.Point(10, 3);
      this.lblUnregisterdToolsInfo.Name = "lblUnregisterdToolsInfo";
      this.lblUnregisterdToolsInfo.Size = new System.Drawing.Size(0, 20);
      this.lblUnregisterdToolsInfo.TabIndex = 0;
      this.lblUnregisterdToolsInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.panel1.SetVerticalDock(this.lblUnregisterdToolsInfo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
      // 
      // editor
      // 
      this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
      this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
      this.editor.Validate += new System.EventHandler(this.editor_Validate);
      // 
      // outputShortcutFileCtrl1
      // 
      this.outputShortcutFileCtrl1.Dock = System.Windows.Forms.DockStyle.Left;
      this.outputShortcutFileCtrl1.FlatButtonEnabled = false;
      this.outputShortcutFileCtrl1.Location = new System.Drawing.Point(153, 2);
      this.outputShortcutFileCtrl1.Name = "outputShortcutFileCtrl1";
      this.outputShortcutFileCtrl1.Size = new System.Drawing.Size(40, 30);
      this.outputShortcutFileCtrl1.TabIndex = 1;
      this.outputShortcutFileCtrl1.TextVisible = false;
      this.outputShortcutFileCtrl1.OutputShortcut += new System.EventHandler(this.outputShortcutFileCtrl1_OutputShortcut);
      // 
      // ctrlSearch
      // 
      this.ctrlSearch.AggregateType = GalleVio.LoadViews.LoadAggregateType.CUTPGM;
      this.ctrlSearch.AggSelectVisible = true;
      cutResultSearchConfig1.BeginDate = new System.DateTime(2020, 12, 3, 10, 49, 30, 682);
      cutResultSearchConfig1.EndDate = new System.DateTime(2020, 12, 10, 10, 49, 30, 682);
      cutResultSearchConfig1.LastSelectedProcess = null;
      cutResultSearchConfig1.SelectedMachine = null;
      this.ctrlSearch.Config = cutResultSearchConfig1;
      this.ctrlSearch.Dock = System.Windows.Forms.DockStyle.Fill;
      this.ctrlSearch.Location = new System.Drawing.Point(6, 6);
      this.ctrlSearch.MachiningOnly = false;
      this.ctrlSearch.Name = "ctrlSearch";
      this.ctrlSearch.SearchEnabled = false;
      this.ctrlSearch.Size = new System.Drawing.Size(188, 781);
      this.ctrlSearch.TabIndex = 0;
      this.ctrlSearch.UserOperationWrote = false;
      this.ctrlSearch.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrlSearch_CtlChange);
      // 
      // btnFftData
      // 
      this.btnFftData.AutoSize = true;
      this.btnFftData.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.btnFftData.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnFftData.BackgroundImage")));
      this.btnFftData.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.btnFftData.BackgroundSize = 0;
      this.btnFftData.DisabledImage = null;
      this.btnFftData.Dock = System.Windows.Forms.DockStyle.Left;
      this.btnFftData.EnabledImage = null;
      this.btnFftData.FillColor = System.Drawing.Color.Transparent;
      this.btnFftData.FillColor2 = System.Drawing.Color.Transparent;
      this.btnFftData.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
      this.btnFftData.Location = new System.Drawing.Point(193, 2);
      this.btnFftData.MinimumSize = new System.Drawing.Size(150, 0);
      this.btnFftData.Name = "btnFftData";
      this.btnFftData.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
      this.btnFftData.Size = new System.Drawing.Size(164, 30);
      this.btnFftData.Style = Ralvero.Common.UI.ButtonStyle.Button;
      this.btnFftData.TabIndex = 11;
      this.btnFftData.Text = "||FFTデータ取得||";
      this.btnFftData.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage;
      this.btnFftData.UseVisualStyleBackColor = true;
      this.btnFftData.Visible = false;
      this.btnFftData.Click += new System.EventHandler(this.btnFftData_Click);
      // 
      // btnFftExcelOut
      // 
      this.btnFftExcelOut.AutoSize = true;
      this.btnFftExcelOut.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.btnFftExcelOut.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnFftExcelOut.BackgroundImage")));
      this.btnFftExcelOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.btnFftExcelOut.BackgroundSize = 0;
      this.btnFftExcelOut.DisabledImage = null;
      this.btnFftExcelOut.Dock = System.Windows.Forms.DockStyle.Left;
      this.btnFftExcelOut.EnabledImage = null;
      this.btnFftExcelOut.FillColor = System.Drawing.Color.Transparent;
      this.btnFftExcelOut.FillColor2 = System.Drawing.Color.Transparent;
      this.btnFftExcelOut.Image = global::EvlaTix.KMV.Properties.Resources.Excel20;
      this.btnFftExcelOut.Location = new System.Drawing.Point(357, 2);
      this.btnFftExcelOut.MinimumSize = new System.Drawing.Size(150, 0);
      this.btnFftExcelOut.Name = "btnFftExcelOut";
      this.btnFftExcelOut.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
      this.btnFftExcelOut.Size = new System.Drawing.Size(235, 30);
      this.btnFftExcelOut.Style = Ralvero.Common.UI.ButtonStyle.Button;
      this.btnFftExcelOut.TabIndex = 12;
      this.btnFftExcelOut.Text = "||FFTデータEXCEL出力||";
      this.btnFftExcelOut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
      this.btnFftExcelOut.UseVisualStyleBackColor = true;
      this.btnFftExcelOut.Visible = false;
      this.btnFftExcelOut.Click += new System.EventHandler(this.btnFftExcelOut_Click);
      // 
      // btnHighSampling
      // 
      this.btnHighSampling.AutoSize = true;
      this.btnHighSampling.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.btnHighSampling.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnHighSampling.BackgroundImage")));
      this.btnHighSampling.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.btnHighSampling.BackgroundSize = 0;
      this.btnHighSampling.DisabledImage = null;
      this.btnHighSampling.Dock = System.Windows.Forms.DockStyle.Left;
      this.btnHighSampling.EnabledImage = null;
      this.btnHighSampling.FillColor = System.Drawing.Color.Transparent;
      this.btnHighSampling.FillColor2 = System.Drawing.Color.Transparent;
      this.btnHighSampling.Image = global::EvlaTix.KMV.Properties.Resources.Menu20;
      this.btnHighSampling.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
      this.btnHighSampling.Location = new System.Drawing.Point(592, 2);
      this.btnHighSampling.MinimumSize = new System.Drawing.Size(150, 0);
      this.btnHighSampling.Name = "btnHighSampling";
      this.btnHighSampling.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
      this.btnHighSampling.Size = new System.Drawing.Size(210, 30);
      this.btnHighSampling.Style = Ralvero.Common.UI.ButtonStyle.Button;
      this.btnHighSampling.TabIndex = 13;
      this.btnHighSampling.Text = "||高サンプリングデータ||";
      this.btnHighSampling.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
      this.btnHighSampling.UseVisualStyleBackColor = true;
      this.btnHighSampling.Visible = false;
      this.btnHighSampling.Click += new System.EventHandler(this.btnHighSampling_Click);
      // 
      // cntHighSample
      // 
      this.cntHighSample.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmShowHighSampleData,
            this.tsmHighSampleOutToExcel,
            this.tsmHighSampleOutToCsv});
      this.cntHighSample.Name = "cntHighSample";
      this.cntHighSample.Size = new System.Drawing.Size(313, 98);
      // 
      // tsmShowHighSampleData
      // 
      this.tsmShowHighSampleData.Name = "tsmShowHighSampleData";
      this.tsmShowHighSampleData.Size = new System.Drawing.Size(312, 24);
      this.tsmShowHighSampleData.Text = "||高サンプリングデータ表示||";
      this.tsmShowHighSampleData.Click += new System.EventHandler(this.tsmShowHighSampleData_Click);
      // 
      // tsmHighSampleOutToExcel
      // 
      this.tsmHighSampleOutToExcel.Name = "tsmHighSampleOutToExcel";
      this.tsmHighSampleOutToExcel.Size = new System.Drawing.Size(312, 24);
      this.tsmHighSampleOutToExcel.Text = "||高サンプリングデータEXCEL出力||";
      this.tsmHighSampleOutToExcel.Click += new System.EventHandler(this.tsmHighSampleOutToExcel_Click);
      // 
      // tsmHighSampleOutToCsv
      // 
      this.tsmHighSampleOutToCsv.Name = "tsmHighSampleOutToCsv";
      this.tsmHighSampleOutToCsv.Size = new System.Drawing.Size(312, 24);
      this.tsmHighSampleOutToCsv.Text = "||高サンプリングデータCSV出力||";
      this.tsmHighSampleOutToCsv.Click += new System.EventHandler(this.tsmHighSampleOutToCsv_Click);
      // 
      // CutResultForm
      // 
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
      this.AutoScroll = true;
      this.BackColor = System.Drawing.Color.White;
      this.ClientSize = new System.Drawing.Size(1264, 861);
      this.ConfigPanelWidth = 200;
      this.ConfigTitle = "||表示条件||";
      this.ConfigToolPanelVisible = false;
      this.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
      this.Name = "CutResultForm";
      this.Text = "||工程データ||";
      this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.CutResultForm_FormClosed);
      this.Load += new System.EventHandler(this.CutResultForm_Load);
      this.Controls.SetChildIndex(this.pnlBottom, 0);
      this.Controls.SetChildIndex(this.pnlMain, 0);
      this.pnlConfig.ResumeLayout(false);
      this.pnlTool.ResumeLayout(false);
      this.pnlTool.PerformLayout();
      this.pnlMain.ResumeLayout(false);
      this.cntMenu.ResumeLayout(false);
      this.split.Panel1.ResumeLayout(false);
      this.split.Panel2.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.split)).EndInit();
      this.split.ResumeLayout(false);
      this.panel4.ResumeLayout(false);
      this.pnlSubView.ResumeLayout(false);
      this.pnlUnregisterdToolsInfo.ResumeLayout(false);
      this.panel1.ResumeLayout(false);
      this.panel1.PerformLayout();
      this.cntHighSample.ResumeLayout(false);
      this.ResumeLayout(false);

    }

    #endregion

    /// <summary> コントロール </summary>
    private CutPrgView prgView;

    /// <summary> コントロール </summary>
    private CutToolView toolView;

    /// <summary> コントロール </summary>
    private CutResultForms.CutGraphViewer graph;

    /// <summary> メニュー </summary>
    private KmButton btnMenu;

    /// <summary> エラーコード表示ビュー </summary>
    private CutErrView errView;

    /// <summary> メニュー </summary>
    private ContextMenuStrip cntMenu;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmOutputTimeStudy;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmCompareTimeStudies;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmOutputCutResult;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmLoadEqualize;

    /// <summary> 分割ビュー </summary>
    private KmSplitContainer split;

    /// <summary> 子ビュー </summary>
    private Panel panel4;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmShowTools;

    /// <summary> 溶接3D再生 </summary>
    private ToolStripMenuItem tsmWelder3D;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmFftOut;

    /// <summary> ツールチップ </summary>
    private System.Windows.Forms.ToolTip toolTip;

    /// <summary> パネル </summary>
    private Panel pnlUnregisterdToolsInfo;

    /// <summary> ラベル </summary>
    private Label lblUnregisterdToolsInfo;

    /// <summary> 編集フロー </summary>
    private Ralvero.Common.UI.Editor editor;

    /// <summary> コントロール </summary>
    private OutputShortcutFileCtrl outputShortcutFileCtrl1;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmExcelCheckSheet;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmSameProcessSearch;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmProcessOverlap;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmNeckProcessSearch;

    /// <summary> パネル </summary>
    private Ralvero.Common.UI.LinerPanel panel1;

    /// <summary> 検索状況表示ビュー </summary>
    private CutResultSearchCtrl ctrlSearch;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmProcessSupplement;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmChipFragPrg;

    /// <summary> FFTデータ取得ボタン </summary>
    private KmButton btnFftData;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmToolList;

    /// <summary> FFTデータをEXCEL出力するボタン </summary>
    private KmButton btnFftExcelOut;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmProgramEvaluation;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmCalcHobCondition;

    /// <summary> 高サンプリング測定データボタン </summary>
    private KmButton btnHighSampling;

    /// <summary> 高サンプリングボタンメニュー </summary>
    private ContextMenuStrip cntHighSample;

    /// <summary> 高サンプリング測定データ表示 </summary>
    private ToolStripMenuItem tsmShowHighSampleData;

    /// <summary> 高サンプリング測定データをEXCEL出力を出力 </summary>
    private ToolStripMenuItem tsmHighSampleOutToExcel;

    /// <summary> 高サンプリング測定データ設定 </summary>
    private ToolStripMenuItem tsmHighSamplingDataSetting;

    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmAbnormalDetectionAiLearning;

    /// <summary> 画面 </summary>
    private Panel pnlSubView;
    /// <summary> メニュー項目 </summary>
    private ToolStripMenuItem tsmChatterSuppressionPrg;

    /// <summary> 高サンプリング測定データ</summary>
    private ToolStripMenuItem tsmHighSampleOutToCsv;
  }
}
