/*
 * Builds the result page layout. A left column stacks four rows from the top: the threshold input
 * row, the inference checkbox row, a button row and a thin separator. A confusion matrix view
 * fills the rest of that column, and the histogram fills the remaining top area. The item grid
 * sits at the bottom under a splitter, and an error banner runs across the top. Events from the
 * buttons, the grid, the threshold box and the editor are routed to handlers in the companion
 * partial class. Layout is suspended on every container before children are added and resumed only
 * at the end.
 */
using EvlaTix.KMLib.Controls;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    partial class ResultPage
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を破棄しない場合は false。</param>
        protected override void Dispose(bool disposing)
        {
            // The components container owns the editor, which is created with it, so disposing it
            // here releases the editor along with any other container-held components.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary> 
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ResultPage));
            this.panel8 = new System.Windows.Forms.Panel();
            this.panel10 = new System.Windows.Forms.Panel();
            this.pnlJudgeResultView = new Ralvero.Common.UI.LinerPanel();
            this.matrixView = new EvlaTix.AbnormalDetectionAiPlugin.ConfusionMatrixView();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.btnWaveMatching = new EvlaTix.KMLib.Controls.KmButton();
            this.btnEvaluationValueShow = new EvlaTix.KMLib.Controls.KmButton();
            this.btnAbnormalThresholdReset = new EvlaTix.KMLib.Controls.KmButton();
            this.btnAbnormalThresholdSave = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlInferenceEnabled = new Ralvero.Common.UI.LinerPanel();
            this.lblInstall = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.chkInferenceEnabled = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnThresholdCalc = new EvlaTix.KMLib.Controls.KmButton();
            this.numAbnormalThreshold = new Ralvero.Common.UI.NumericBox();
            this.lbAbnormalThreshold = new System.Windows.Forms.Label();
            this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.panel9 = new System.Windows.Forms.Panel();
            this.itemGrid = new EvlaTix.AbnormalDetectionAiPlugin.LearningResultItemGrid();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlErrorMsg = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.lblErrorMsg = new System.Windows.Forms.Label();
            this.Hist = new ConfusionHistogram();
            this.pnlMain.SuspendLayout();
            this.panel8.SuspendLayout();
            this.panel10.SuspendLayout();
            this.pnlJudgeResultView.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.pnlInferenceEnabled.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel9.SuspendLayout();
            this.pnlErrorMsg.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.Hist);
            this.pnlMain.Controls.Add(this.panel8);
            this.pnlMain.Controls.Add(this.kmSplitter1);
            this.pnlMain.Controls.Add(this.panel9);
            this.pnlMain.Controls.Add(this.pnlErrorMsg);
            this.pnlMain.Size = new System.Drawing.Size(1100, 800);
            this.pnlMain.TabIndex = 1;
            // 
            // panel8
            // 
            this.panel8.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.panel8.Controls.Add(this.panel10);
            this.panel8.Controls.Add(this.panelEx1);
            this.panel8.Controls.Add(this.linerPanel4);
            this.panel8.Controls.Add(this.pnlInferenceEnabled);
            this.panel8.Controls.Add(this.linerPanel1);
            this.panel8.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel8.Location = new System.Drawing.Point(0, 30);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(500, 310);
            this.panel8.TabIndex = 15;
            // 
            // panel10
            // 
            this.panel10.BackColor = System.Drawing.SystemColors.ControlLight;
            this.panel10.Controls.Add(this.pnlJudgeResultView);
            this.panel10.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel10.Location = new System.Drawing.Point(0, 107);
            this.panel10.Name = "panel10";
            this.panel10.Padding = new System.Windows.Forms.Padding(40, 0, 40, 4);
            this.panel10.Size = new System.Drawing.Size(500, 203);
            this.panel10.TabIndex = 3;
            // 
            // pnlJudgeResultView
            // 
            this.pnlJudgeResultView.Controls.Add(this.matrixView);
            this.pnlJudgeResultView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlJudgeResultView.Header.FontSize = 0F;
            this.pnlJudgeResultView.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlJudgeResultView.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlJudgeResultView.Header.Text = "";
            this.pnlJudgeResultView.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlJudgeResultView.Header.Visible = false;
            this.pnlJudgeResultView.Header.Width = 150;
            this.pnlJudgeResultView.Location = new System.Drawing.Point(40, 0);
            this.pnlJudgeResultView.Name = "pnlJudgeResultView";
            this.pnlJudgeResultView.Size = new System.Drawing.Size(420, 199);
            this.pnlJudgeResultView.TabIndex = 3;
            this.pnlJudgeResultView.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlJudgeResultView.UnderlineVisible = false;
            this.pnlJudgeResultView.Resize += new System.EventHandler(this.pnlJudgeResultView_Resize);
            // 
            // matrixView
            // 
            this.matrixView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlJudgeResultView.SetHorizontalDock(this.matrixView, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.matrixView.Location = new System.Drawing.Point(135, 24);
            this.matrixView.Name = "matrixView";
            this.matrixView.Size = new System.Drawing.Size(150, 150);
            this.matrixView.TabIndex = 2;
            this.pnlJudgeResultView.SetVerticalDock(this.matrixView, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panelEx1
            // 
            this.panelEx1.AutoScrollControlIntoView = true;
            this.panelEx1.BackColor = System.Drawing.Color.Transparent;
            this.panelEx1.BorderColor = System.Drawing.Color.Black;
            this.panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx1.BorderWidth = 0;
            this.panelEx1.Curvature = 0;
            this.panelEx1.Cutting = 0;
            this.panelEx1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx1.FillColor = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2Position = 0.5F;
            this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx1.Location = new System.Drawing.Point(0, 102);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = true;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(500, 5);
            this.panelEx1.TabIndex = 4;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.btnWaveMatching);
            this.linerPanel4.Controls.Add(this.btnEvaluationValueShow);
            this.linerPanel4.Controls.Add(this.btnAbnormalThresholdReset);
            this.linerPanel4.Controls.Add(this.btnAbnormalThresholdSave);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 68);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.linerPanel4.Size = new System.Drawing.Size(500, 34);
            this.linerPanel4.TabIndex = 5;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // btnWaveMatching
            // 
            this.btnWaveMatching.AutoSize = true;
            this.btnWaveMatching.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnWaveMatching.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnWaveMatching.BackgroundImage")));
            this.btnWaveMatching.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnWaveMatching.BackgroundSize = 0;
            this.btnWaveMatching.DisabledImage = null;
            this.btnWaveMatching.EnabledImage = null;
            this.btnWaveMatching.FillColor = System.Drawing.Color.Transparent;
            this.btnWaveMatching.FillColor2 = System.Drawing.Color.Transparent;
            this.btnWaveMatching.FlatAppearance.BorderSize = 0;
            this.linerPanel4.SetHorizontalDock(this.btnWaveMatching, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnWaveMatching.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnWaveMatching.Location = new System.Drawing.Point(116, 0);
            this.btnWaveMatching.MinimumSize = new System.Drawing.Size(100, 0);
            this.btnWaveMatching.Name = "btnWaveMatching";
            this.btnWaveMatching.Size = new System.Drawing.Size(141, 34);
            this.btnWaveMatching.Style = Ralvero.Common.UI.ButtonStyle.BorderLine;
            this.btnWaveMatching.TabIndex = 6;
            this.btnWaveMatching.Text = "||波形合わせ編集||";
            this.btnWaveMatching.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnWaveMatching.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnWaveMatching, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.btnWaveMatching.Click += new System.EventHandler(this.btnWaveMatching_Click);
            // 
            // btnEvaluationValueShow
            // 
            this.btnEvaluationValueShow.AutoSize = true;
            this.btnEvaluationValueShow.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnEvaluationValueShow.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEvaluationValueShow.BackgroundImage")));
            this.btnEvaluationValueShow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEvaluationValueShow.BackgroundSize = 0;
            this.btnEvaluationValueShow.DisabledImage = null;
            this.btnEvaluationValueShow.EnabledImage = null;
            this.btnEvaluationValueShow.FillColor = System.Drawing.Color.Transparent;
            this.btnEvaluationValueShow.FillColor2 = System.Drawing.Color.Transparent;
            this.btnEvaluationValueShow.FlatAppearance.BorderSize = 0;
            this.linerPanel4.SetHorizontalDock(this.btnEvaluationValueShow, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEvaluationValueShow.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnEvaluationValueShow.Location = new System.Drawing.Point(3, 0);
            this.btnEvaluationValueShow.MinimumSize = new System.Drawing.Size(100, 0);
            this.btnEvaluationValueShow.Name = "btnEvaluationValueShow";
            this.btnEvaluationValueShow.Size = new System.Drawing.Size(113, 34);
            this.btnEvaluationValueShow.Style = Ralvero.Common.UI.ButtonStyle.BorderLine;
            this.btnEvaluationValueShow.TabIndex = 5;
            this.btnEvaluationValueShow.Text = "||評価値表示||";
            this.btnEvaluationValueShow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnEvaluationValueShow.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnEvaluationValueShow, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.btnEvaluationValueShow.Click += new System.EventHandler(this.btnEvaluationValueShow_Click);
            // 
            // btnAbnormalThresholdReset
            // 
            this.btnAbnormalThresholdReset.AutoSize = true;
            this.btnAbnormalThresholdReset.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnAbnormalThresholdReset.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAbnormalThresholdReset.BackgroundImage")));
            this.btnAbnormalThresholdReset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAbnormalThresholdReset.BackgroundSize = 0;
            this.btnAbnormalThresholdReset.DisabledImage = null;
            this.btnAbnormalThresholdReset.EnabledImage = null;
            this.btnAbnormalThresholdReset.FillColor = System.Drawing.Color.Transparent;
            this.btnAbnormalThresholdReset.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAbnormalThresholdReset.FlatAppearance.BorderSize = 0;
            this.linerPanel4.SetHorizontalDock(this.btnAbnormalThresholdReset, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnAbnormalThresholdReset.Image = global::EvlaTix.AbnormalDetectionAiPlugin.Properties.Resources.Reset15;
            this.btnAbnormalThresholdReset.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnAbnormalThresholdReset.Location = new System.Drawing.Point(290, 0);
            this.btnAbnormalThresholdReset.MinimumSize = new System.Drawing.Size(100, 0);
            this.btnAbnormalThresholdReset.Name = "btnAbnormalThresholdReset";
            this.btnAbnormalThresholdReset.Size = new System.Drawing.Size(107, 34);
            this.btnAbnormalThresholdReset.Style = Ralvero.Common.UI.ButtonStyle.BorderLine;
            this.btnAbnormalThresholdReset.TabIndex = 3;
            this.btnAbnormalThresholdReset.Text = "||元に戻す||";
            this.btnAbnormalThresholdReset.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnAbnormalThresholdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnAbnormalThresholdReset.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnAbnormalThresholdReset, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.btnAbnormalThresholdReset.Click += new System.EventHandler(this.btnAbnormalThresholdReset_Click);
            // 
            // btnAbnormalThresholdSave
            // 
            this.btnAbnormalThresholdSave.AutoSize = true;
            this.btnAbnormalThresholdSave.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnAbnormalThresholdSave.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAbnormalThresholdSave.BackgroundImage")));
            this.btnAbnormalThresholdSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAbnormalThresholdSave.BackgroundSize = 0;
            this.btnAbnormalThresholdSave.DisabledImage = null;
            this.btnAbnormalThresholdSave.EnabledImage = null;
            this.btnAbnormalThresholdSave.FillColor = System.Drawing.Color.Transparent;
            this.btnAbnormalThresholdSave.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAbnormalThresholdSave.FlatAppearance.BorderSize = 0;
            this.linerPanel4.SetHorizontalDock(this.btnAbnormalThresholdSave, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnAbnormalThresholdSave.Image = ((System.Drawing.Image)(resources.GetObject("btnAbnormalThresholdSave.Image")));
            this.btnAbnormalThresholdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnAbnormalThresholdSave.Location = new System.Drawing.Point(397, 0);
            this.btnAbnormalThresholdSave.MinimumSize = new System.Drawing.Size(100, 0);
            this.btnAbnormalThresholdSave.Name = "btnAbnormalThresholdSave";
            this.btnAbnormalThresholdSave.Size = new System.Drawing.Size(100, 34);
            this.btnAbnormalThresholdSave.Style = Ralvero.Common.UI.ButtonStyle.BorderLine;
            this.btnAbnormalThresholdSave.TabIndex = 4;
            this.btnAbnormalThresholdSave.Text = "||保存||";
            this.btnAbnormalThresholdSave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnAbnormalThresholdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnAbnormalThresholdSave.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnAbnormalThresholdSave, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.btnAbnormalThresholdSave.Click += new System.EventHandler(this.btnAbnormalThresholdSave_Click);
            // 
            // pnlInferenceEnabled
            // 
            this.pnlInferenceEnabled.Controls.Add(this.lblInstall);
            this.pnlInferenceEnabled.Controls.Add(this.panel1);
            this.pnlInferenceEnabled.Controls.Add(this.chkInferenceEnabled);
            this.pnlInferenceEnabled.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlInferenceEnabled.Header.FontSize = 0F;
            this.pnlInferenceEnabled.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlInferenceEnabled.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlInferenceEnabled.Header.Text = "";
            this.pnlInferenceEnabled.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlInferenceEnabled.Header.Visible = false;
            this.pnlInferenceEnabled.Header.Width = 150;
            this.pnlInferenceEnabled.Location = new System.Drawing.Point(0, 34);
            this.pnlInferenceEnabled.Name = "pnlInferenceEnabled";
            this.pnlInferenceEnabled.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.pnlInferenceEnabled.Size = new System.Drawing.Size(500, 34);
            this.pnlInferenceEnabled.TabIndex = 4;
            this.pnlInferenceEnabled.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlInferenceEnabled.UnderlineVisible = false;
            // 
            // lblInstall
            // 
            this.lblInstall.AutoSize = true;
            this.lblInstall.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblInstall.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(0)))));
            this.pnlInferenceEnabled.SetHorizontalDock(this.lblInstall, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblInstall.Location = new System.Drawing.Point(225, 7);
            this.lblInstall.Name = "lblInstall";
            this.lblInstall.Size = new System.Drawing.Size(39, 20);
            this.lblInstall.TabIndex = 16;
            this.lblInstall.Text = "***";
            this.pnlInferenceEnabled.SetVerticalDock(this.lblInstall, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel1
            // 
            this.pnlInferenceEnabled.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(205, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(20, 34);
            this.panel1.TabIndex = 17;
            this.pnlInferenceEnabled.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // chkInferenceEnabled
            // 
            this.chkInferenceEnabled.AutoSize = true;
            this.chkInferenceEnabled.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkInferenceEnabled.BackgroundImage")));
            this.chkInferenceEnabled.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkInferenceEnabled.FillColor = System.Drawing.Color.Transparent;
            this.chkInferenceEnabled.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlInferenceEnabled.SetHorizontalDock(this.chkInferenceEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.chkInferenceEnabled.Location = new System.Drawing.Point(3, 7);
            this.chkInferenceEnabled.Name = "chkInferenceEnabled";
            this.chkInferenceEnabled.PressColorRate = ((byte)(80));
            this.chkInferenceEnabled.Size = new System.Drawing.Size(202, 20);
            this.chkInferenceEnabled.Style = Ralvero.Common.UI.ButtonStyle.BorderLine;
            this.chkInferenceEnabled.TabIndex = 5;
            this.chkInferenceEnabled.Text = "||Loggerで異常判定を行う||";
            this.chkInferenceEnabled.UseVisualStyleBackColor = true;
            this.pnlInferenceEnabled.SetVerticalDock(this.chkInferenceEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnThresholdCalc);
            this.linerPanel1.Controls.Add(this.numAbnormalThreshold);
            this.linerPanel1.Controls.Add(this.lbAbnormalThreshold);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.linerPanel1.Size = new System.Drawing.Size(500, 34);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnThresholdCalc
            // 
            this.btnThresholdCalc.AutoSize = true;
            this.btnThresholdCalc.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnThresholdCalc.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnThresholdCalc.BackgroundImage")));
            this.btnThresholdCalc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnThresholdCalc.BackgroundSize = 0;
            this.btnThresholdCalc.DisabledImage = null;
            this.btnThresholdCalc.EnabledImage = null;
            this.btnThresholdCalc.FillColor = System.Drawing.Color.Transparent;
            this.btnThresholdCalc.FillColor2 = System.Drawing.Color.Transparent;
            this.btnThresholdCalc.FlatAppearance.BorderSize = 0;
            this.btnThresholdCalc.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnThresholdCalc, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnThresholdCalc.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnThresholdCalc.Location = new System.Drawing.Point(266, 2);
            this.btnThresholdCalc.MinimumSize = new System.Drawing.Size(0, 30);
            this.btnThresholdCalc.Name = "btnThresholdCalc";
            this.btnThresholdCalc.Size = new System.Drawing.Size(81, 30);
            this.btnThresholdCalc.Style = Ralvero.Common.UI.ButtonStyle.BorderLine;
            this.btnThresholdCalc.TabIndex = 4;
            this.btnThresholdCalc.Text = "||自動計算||";
            this.btnThresholdCalc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnThresholdCalc.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnThresholdCalc, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnThresholdCalc.Click += new System.EventHandler(this.btnThresholdCalc_Click);
            // 
            // numAbnormalThreshold
            // 
            this.linerPanel1.SetHorizontalDock(this.numAbnormalThreshold, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numAbnormalThreshold.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numAbnormalThreshold.Location = new System.Drawing.Point(106, 6);
            this.numAbnormalThreshold.Name = "numAbnormalThreshold";
            this.numAbnormalThreshold.Size = new System.Drawing.Size(160, 23);
            this.numAbnormalThreshold.TabIndex = 1;
            this.numAbnormalThreshold.Text = "0";
            this.numAbnormalThreshold.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel1.SetVerticalDock(this.numAbnormalThreshold, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numAbnormalThreshold.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // lbAbnormalThreshold
            // 
            this.lbAbnormalThreshold.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.lbAbnormalThreshold, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lbAbnormalThreshold.Location = new System.Drawing.Point(3, 9);
            this.lbAbnormalThreshold.Name = "label1";
            this.lbAbnormalThreshold.Size = new System.Drawing.Size(103, 16);
            this.lbAbnormalThreshold.TabIndex = 0;
            this.lbAbnormalThreshold.Text = "||異常判定値||";
            this.linerPanel1.SetVerticalDock(this.lbAbnormalThreshold, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // kmSplitter1
            // 
            this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter1.BackgroundImage")));
            this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter1.CanExpand = true;
            this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.kmSplitter1.Location = new System.Drawing.Point(0, 340);
            this.kmSplitter1.MinSize = 0;
            this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter1.Name = "kmSplitter1";
            this.kmSplitter1.Size = new System.Drawing.Size(1100, 10);
            this.kmSplitter1.TabIndex = 13;
            this.kmSplitter1.TabStop = false;
            // 
            // panel9
            // 
            this.panel9.Controls.Add(this.itemGrid);
            this.panel9.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel9.Location = new System.Drawing.Point(0, 350);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(1100, 450);
            this.panel9.TabIndex = 3;
            // 
            // itemGrid
            // 
            this.itemGrid.BackColor = System.Drawing.SystemColors.ControlLight;
            this.itemGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.itemGrid.Location = new System.Drawing.Point(0, 0);
            this.itemGrid.Name = "itemGrid";
            this.itemGrid.ResultPage = null;
            this.itemGrid.Size = new System.Drawing.Size(1100, 450);
            this.itemGrid.TabIndex = 14;
            this.itemGrid.ItemDoubleClicked += new System.EventHandler(this.itemGrid_ItemDoubleClicked);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // pnlErrorMsg
            // 
            this.pnlErrorMsg.Controls.Add(this.linerPanel3);
            this.pnlErrorMsg.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlErrorMsg.Location = new System.Drawing.Point(0, 0);
            this.pnlErrorMsg.Name = "pnlErrorMsg";
            this.pnlErrorMsg.Padding = new System.Windows.Forms.Padding(2);
            this.pnlErrorMsg.Size = new System.Drawing.Size(1100, 30);
            this.pnlErrorMsg.TabIndex = 15;
            // 
            // linerPanel3
            // 
            this.linerPanel3.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("linerPanel3.BackgroundImage")));
            this.linerPanel3.Controls.Add(this.lblErrorMsg);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(2, 2);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.linerPanel3.Size = new System.Drawing.Size(1096, 26);
            this.linerPanel3.TabIndex = 1;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // lblErrorMsg
            // 
            this.lblErrorMsg.AutoEllipsis = true;
            this.lblErrorMsg.BackColor = System.Drawing.Color.Transparent;
            this.lblErrorMsg.ForeColor = System.Drawing.Color.Black;
            this.linerPanel3.SetHorizontalDock(this.lblErrorMsg, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblErrorMsg.Location = new System.Drawing.Point(10, 0);
            this.lblErrorMsg.Name = "lblErrorMsg";
            this.lblErrorMsg.Size = new System.Drawing.Size(1076, 26);
            this.lblErrorMsg.TabIndex = 0;
            this.lblErrorMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.lblErrorMsg, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            //
            // Hist
            //
            this.Hist.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Hist.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Hist.Location = new System.Drawing.Point(500, 30);
            this.Hist.Name = "Hist";
            this.Hist.Size = new System.Drawing.Size(600, 310);
            this.Hist.TabIndex = 19;
            this.Hist.XTitle = "||異常度最大値||";
            // 
            // ResultPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "ResultPage";
            this.Size = new System.Drawing.Size(1200, 800);
            this.pnlMain.ResumeLayout(false);
            this.panel8.ResumeLayout(false);
            this.panel10.ResumeLayout(false);
            this.pnlJudgeResultView.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.pnlInferenceEnabled.ResumeLayout(false);
            this.pnlInferenceEnabled.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.panel9.ResumeLayout(false);
            this.pnlErrorMsg.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
        private System.Windows.Forms.Panel panel8;
        private Ralvero.Common.UI.LinerPanel pnlInferenceEnabled;
        private EvlaTix.KMLib.Controls.KmCheckBox chkInferenceEnabled;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.NumericBox numAbnormalThreshold;
        private System.Windows.Forms.Label lbAbnormalThreshold;
        private EvlaTix.KMLib.Controls.KmButton btnAbnormalThresholdReset;
        private EvlaTix.KMLib.Controls.KmButton btnAbnormalThresholdSave;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private KmSplitter kmSplitter1;
        private System.Windows.Forms.Panel panel9;
        private LearningResultItemGrid itemGrid;
        /// <summary>
        /// Raises ConfigToCtl, CtlToConfig and Validate, which the page uses to move values between
        /// the controls and the result.
        /// </summary>
        private Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private System.Windows.Forms.Label lblInstall;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel pnlErrorMsg;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Label lblErrorMsg;
        private System.Windows.Forms.Panel panel10;
        private Ralvero.Common.UI.LinerPanel pnlJudgeResultView;
        private ConfusionMatrixView matrixView;
        private KmButton btnThresholdCalc;
        private KmButton btnEvaluationValueShow;
        private ConfusionHistogram Hist;

        private KmButton btnWaveMatching;
    }
}
