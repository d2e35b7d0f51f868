using Common = Ralvero.Common;
namespace EvlaTix.RemoteCameraPlugin.AiAlarms
{
    partial class ParamPage
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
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
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.lblDetail = new System.Windows.Forms.Label();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.btnSave = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.panelEx5 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.blnInferOnEdge = new Ralvero.Common.UI.BoolBox();
            this.label4 = new System.Windows.Forms.Label();
            this.panelEx3 = new Ralvero.Common.UI.PanelEx();
            this.ratioView = new EvlaTix.AbnormalDetectionAiPlugin.Learnings.LearningRatioView();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.label2 = new System.Windows.Forms.Label();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.pnlMacroValue = new System.Windows.Forms.Panel();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.cboSizeAttenuation = new System.Windows.Forms.ComboBox();
            this.label10 = new System.Windows.Forms.Label();
            this.panelEx4 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.numSamplingPer = new Ralvero.Common.UI.NumericBox();
            this.label9 = new System.Windows.Forms.Label();
            this.panelEx2 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.txtName = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.panel4 = new System.Windows.Forms.Panel();
            this.label3 = new System.Windows.Forms.Label();
            this.pnlMain.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.pnlMacroValue.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel7);
            this.pnlMain.Controls.Add(this.label3);
            this.pnlMain.Controls.Add(this.linerPanel8);
            this.pnlMain.Controls.Add(this.lblDetail);
            this.pnlMain.Size = new System.Drawing.Size(1300, 1000);
            this.pnlMain.TabIndex = 1;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            this.editor.AfterUpdate += new System.EventHandler(this.editor_AfterUpdate);
            // 
            // lblDetail
            // 
            this.lblDetail.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblDetail.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblDetail.Location = new System.Drawing.Point(0, 0);
            this.lblDetail.Name = "lblDetail";
            this.lblDetail.Size = new System.Drawing.Size(1300, 50);
            this.lblDetail.TabIndex = 4;
            this.lblDetail.Text = "||以下の設定を行ってください。||";
            this.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // linerPanel8
            // 
            this.linerPanel8.Controls.Add(this.btnSave);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel8.Header.FontSize = 0F;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = false;
            this.linerPanel8.Header.Width = 150;
            this.linerPanel8.Location = new System.Drawing.Point(0, 916);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Size = new System.Drawing.Size(1300, 84);
            this.linerPanel8.TabIndex = 5;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // btnSave
            // 
            this.btnSave.BackColor = System.Drawing.Color.Transparent;
            this.btnSave.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel8.SetHorizontalDock(this.btnSave, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnSave.Image = null;
            this.btnSave.Location = new System.Drawing.Point(550, 12);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(200, 60);
            this.btnSave.TabIndex = 0;
            this.btnSave.Text = "||学習・推論 開始||";
            this.linerPanel8.SetVerticalDock(this.btnSave, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.panel1);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 50);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(1300, 836);
            this.linerPanel7.TabIndex = 13;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.AutoScroll = true;
            this.panel1.Controls.Add(this.panelEx5);
            this.panel1.Controls.Add(this.linerPanel3);
            this.panel1.Controls.Add(this.label4);
            this.panel1.Controls.Add(this.panelEx3);
            this.panel1.Controls.Add(this.ratioView);
            this.panel1.Controls.Add(this.linerPanel1);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panelEx1);
            this.panel1.Controls.Add(this.pnlMacroValue);
            this.panel1.Controls.Add(this.panelEx4);
            this.panel1.Controls.Add(this.linerPanel5);
            this.panel1.Controls.Add(this.label9);
            this.panel1.Controls.Add(this.panelEx2);
            this.panel1.Controls.Add(this.linerPanel2);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.panel4);
            this.linerPanel7.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(350, 0);
            this.panel1.MaximumSize = new System.Drawing.Size(600, 0);
            this.panel1.MinimumSize = new System.Drawing.Size(600, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(600, 836);
            this.panel1.TabIndex = 1;
            this.linerPanel7.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panelEx5
            // 
            this.panelEx5.AutoScrollControlIntoView = true;
            this.panelEx5.BorderColor = System.Drawing.Color.Black;
            this.panelEx5.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx5.BorderWidth = 0;
            this.panelEx5.Curvature = 0;
            this.panelEx5.Cutting = 0;
            this.panelEx5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx5.FillColor = System.Drawing.Color.Transparent;
            this.panelEx5.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx5.FillColor2Position = 0.5F;
            this.panelEx5.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx5.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx5.Location = new System.Drawing.Point(0, 590);
            this.panelEx5.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx5.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx5.MouseWheelEnabled = true;
            this.panelEx5.Name = "panelEx5";
            this.panelEx5.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx5.SeparatorWidth = 1;
            this.panelEx5.ShowHSeparator = true;
            this.panelEx5.ShowVSeparator = false;
            this.panelEx5.Size = new System.Drawing.Size(600, 30);
            this.panelEx5.TabIndex = 42;
            this.panelEx5.UseCurvatureLeftBottom = true;
            this.panelEx5.UseCurvatureLeftTop = true;
            this.panelEx5.UseCurvatureRightBottom = true;
            this.panelEx5.UseCurvatureRightTop = true;
            this.panelEx5.UseCuttingLeftBottom = true;
            this.panelEx5.UseCuttingLeftTop = true;
            this.panelEx5.UseCuttingRightBottom = true;
            this.panelEx5.UseCuttingRightTop = true;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.blnInferOnEdge);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 545);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(600, 45);
            this.linerPanel3.TabIndex = 41;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // blnInferOnEdge
            // 
            this.blnInferOnEdge.FalseText = "||サーバ||";
            this.blnInferOnEdge.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.blnInferOnEdge, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.blnInferOnEdge.IsVertical = false;
            this.blnInferOnEdge.Location = new System.Drawing.Point(0, 0);
            this.blnInferOnEdge.Name = "blnInferOnEdge";
            this.blnInferOnEdge.ReversArrange = false;
            this.blnInferOnEdge.Size = new System.Drawing.Size(250, 45);
            this.blnInferOnEdge.Style = Ralvero.Common.UI.BoolBoxStyle.Buttons;
            this.blnInferOnEdge.TabIndex = 4;
            this.blnInferOnEdge.TrueText = "||エッジ||";
            this.blnInferOnEdge.Value = true;
            this.linerPanel3.SetVerticalDock(this.blnInferOnEdge, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.blnInferOnEdge.ValueChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Dock = System.Windows.Forms.DockStyle.Top;
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label4.Location = new System.Drawing.Point(0, 529);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(103, 16);
            this.label4.TabIndex = 40;
            this.label4.Text = "||推論実行先||";
            // 
            // panelEx3
            // 
            this.panelEx3.AutoScrollControlIntoView = true;
            this.panelEx3.BorderColor = System.Drawing.Color.Black;
            this.panelEx3.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx3.BorderWidth = 0;
            this.panelEx3.Curvature = 0;
            this.panelEx3.Cutting = 0;
            this.panelEx3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx3.FillColor = System.Drawing.Color.Transparent;
            this.panelEx3.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx3.FillColor2Position = 0.5F;
            this.panelEx3.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx3.Location = new System.Drawing.Point(0, 499);
            this.panelEx3.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx3.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx3.MouseWheelEnabled = true;
            this.panelEx3.Name = "panelEx3";
            this.panelEx3.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx3.SeparatorWidth = 1;
            this.panelEx3.ShowHSeparator = true;
            this.panelEx3.ShowVSeparator = false;
            this.panelEx3.Size = new System.Drawing.Size(600, 30);
            this.panelEx3.TabIndex = 38;
            this.panelEx3.UseCurvatureLeftBottom = true;
            this.panelEx3.UseCurvatureLeftTop = true;
            this.panelEx3.UseCurvatureRightBottom = true;
            this.panelEx3.UseCurvatureRightTop = true;
            this.panelEx3.UseCuttingLeftBottom = true;
            this.panelEx3.UseCuttingLeftTop = true;
            this.panelEx3.UseCuttingRightBottom = true;
            this.panelEx3.UseCuttingRightTop = true;
            // 
            // ratioView
            // 
            this.ratioView.Dock = System.Windows.Forms.DockStyle.Top;
            this.ratioView.InferenceBlockCount = 1;
            this.ratioView.LearningBlockCount = 1;
            this.ratioView.Location = new System.Drawing.Point(0, 319);
            this.ratioView.Name = "ratioView";
            this.ratioView.NgCount = 10;
            this.ratioView.OkCount = 100;
            this.ratioView.Ratio = 75D;
            this.ratioView.Size = new System.Drawing.Size(600, 180);
            this.ratioView.SplitterEabled = true;
            this.ratioView.TabIndex = 0;
            this.ratioView.RatioChanged += new System.EventHandler(this.ratioView_RatioChanged);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 309);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(600, 10);
            this.linerPanel1.TabIndex = 39;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(0, 293);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(201, 16);
            this.label2.TabIndex = 36;
            this.label2.Text = "||学習・推論時の画像の比率||";
            // 
            // panelEx1
            // 
            this.panelEx1.AutoScrollControlIntoView = true;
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
            this.panelEx1.Location = new System.Drawing.Point(0, 263);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = true;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(600, 30);
            this.panelEx1.TabIndex = 35;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // pnlMacroValue
            // 
            this.pnlMacroValue.AutoSize = true;
            this.pnlMacroValue.Controls.Add(this.linerPanel6);
            this.pnlMacroValue.Controls.Add(this.label10);
            this.pnlMacroValue.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMacroValue.Location = new System.Drawing.Point(0, 202);
            this.pnlMacroValue.Name = "pnlMacroValue";
            this.pnlMacroValue.Size = new System.Drawing.Size(600, 61);
            this.pnlMacroValue.TabIndex = 34;
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.cboSizeAttenuation);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 16);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(600, 45);
            this.linerPanel6.TabIndex = 31;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // cboSizeAttenuation
            // 
            this.cboSizeAttenuation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboSizeAttenuation.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.cboSizeAttenuation.FormattingEnabled = true;
            this.linerPanel6.SetHorizontalDock(this.cboSizeAttenuation, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboSizeAttenuation.Location = new System.Drawing.Point(0, 8);
            this.cboSizeAttenuation.Name = "cboSizeAttenuation";
            this.cboSizeAttenuation.Size = new System.Drawing.Size(200, 29);
            this.cboSizeAttenuation.TabIndex = 0;
            this.linerPanel6.SetVerticalDock(this.cboSizeAttenuation, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboSizeAttenuation.SelectedIndexChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Dock = System.Windows.Forms.DockStyle.Top;
            this.label10.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label10.Location = new System.Drawing.Point(0, 0);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(194, 16);
            this.label10.TabIndex = 30;
            this.label10.Text = "||学習・推論時の画像サイズ||";
            // 
            // panelEx4
            // 
            this.panelEx4.AutoScrollControlIntoView = true;
            this.panelEx4.BorderColor = System.Drawing.Color.Black;
            this.panelEx4.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx4.BorderWidth = 0;
            this.panelEx4.Curvature = 0;
            this.panelEx4.Cutting = 0;
            this.panelEx4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx4.FillColor = System.Drawing.Color.Transparent;
            this.panelEx4.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx4.FillColor2Position = 0.5F;
            this.panelEx4.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx4.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx4.Location = new System.Drawing.Point(0, 172);
            this.panelEx4.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx4.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx4.MouseWheelEnabled = true;
            this.panelEx4.Name = "panelEx4";
            this.panelEx4.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx4.SeparatorWidth = 1;
            this.panelEx4.ShowHSeparator = true;
            this.panelEx4.ShowVSeparator = false;
            this.panelEx4.Size = new System.Drawing.Size(600, 30);
            this.panelEx4.TabIndex = 29;
            this.panelEx4.UseCurvatureLeftBottom = true;
            this.panelEx4.UseCurvatureLeftTop = true;
            this.panelEx4.UseCurvatureRightBottom = true;
            this.panelEx4.UseCurvatureRightTop = true;
            this.panelEx4.UseCuttingLeftBottom = true;
            this.panelEx4.UseCuttingLeftTop = true;
            this.panelEx4.UseCuttingRightBottom = true;
            this.panelEx4.UseCuttingRightTop = true;
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.numSamplingPer);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 127);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(600, 45);
            this.linerPanel5.TabIndex = 28;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // numSamplingPer
            // 
            this.numSamplingPer.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel5.SetHorizontalDock(this.numSamplingPer, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numSamplingPer.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numSamplingPer.Location = new System.Drawing.Point(0, 8);
            this.numSamplingPer.Name = "numSamplingPer";
            this.numSamplingPer.Size = new System.Drawing.Size(200, 28);
            this.numSamplingPer.TabIndex = 1;
            this.numSamplingPer.Text = "0";
            this.numSamplingPer.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel5.SetVerticalDock(this.numSamplingPer, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numSamplingPer.Validated += new System.EventHandler(this.ctrl_Changed);
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Dock = System.Windows.Forms.DockStyle.Top;
            this.label9.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label9.Location = new System.Drawing.Point(0, 111);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(230, 16);
            this.label9.TabIndex = 27;
            this.label9.Text = "||特徴量の抽出率[%]（推奨10％）||";
            // 
            // panelEx2
            // 
            this.panelEx2.AutoScrollControlIntoView = true;
            this.panelEx2.BorderColor = System.Drawing.Color.Black;
            this.panelEx2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx2.BorderWidth = 0;
            this.panelEx2.Curvature = 0;
            this.panelEx2.Cutting = 0;
            this.panelEx2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx2.FillColor = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2Position = 0.5F;
            this.panelEx2.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx2.Location = new System.Drawing.Point(0, 81);
            this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = true;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new System.Drawing.Size(600, 30);
            this.panelEx2.TabIndex = 19;
            this.panelEx2.UseCurvatureLeftBottom = true;
            this.panelEx2.UseCurvatureLeftTop = true;
            this.panelEx2.UseCurvatureRightBottom = true;
            this.panelEx2.UseCurvatureRightTop = true;
            this.panelEx2.UseCuttingLeftBottom = true;
            this.panelEx2.UseCuttingLeftTop = true;
            this.panelEx2.UseCuttingRightBottom = true;
            this.panelEx2.UseCuttingRightTop = true;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.txtName);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 36);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(600, 45);
            this.linerPanel2.TabIndex = 13;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // txtName
            // 
            this.txtName.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.txtName, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.txtName.Location = new System.Drawing.Point(0, 8);
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(600, 28);
            this.txtName.TabIndex = 0;
            this.linerPanel2.SetVerticalDock(this.txtName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtName.Validated += new System.EventHandler(this.ctrl_Changed);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 20);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(71, 16);
            this.label1.TabIndex = 4;
            this.label1.Text = "||設定名||";
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(600, 20);
            this.panel4.TabIndex = 7;
            // 
            // label3
            // 
            this.label3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label3.Location = new System.Drawing.Point(0, 886);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(1300, 30);
            this.label3.TabIndex = 40;
            this.label3.Text = "||学習・推論を開始します。||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // ParamPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "ParamPage";
            this.Size = new System.Drawing.Size(1400, 1000);
            this.Load += new System.EventHandler(this.TargetSelectPage_Load);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel8.ResumeLayout(false);
            this.linerPanel7.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.pnlMacroValue.ResumeLayout(false);
            this.pnlMacroValue.PerformLayout();
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel5.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
        private Common.UI.Editor editor;
        private System.Windows.Forms.Label lblDetail;
        private Common.UI.LinerPanel linerPanel8;
        private KMLib.Controls.PrimaryButton btnSave;
        private Common.UI.LinerPanel linerPanel7;
        private System.Windows.Forms.Panel panel1;
        private Common.UI.PanelEx panelEx2;
        private Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.TextBox txtName;
        private Common.UI.LinerPanel linerPanel5;
        private System.Windows.Forms.Label label9;
        private Common.UI.PanelEx panelEx4;
        private Common.UI.LinerPanel linerPanel6;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Panel pnlMacroValue;
        private Common.UI.PanelEx panelEx3;
        private System.Windows.Forms.Label label2;
        private Common.UI.PanelEx panelEx1;
        private System.Windows.Forms.ComboBox cboSizeAttenuation;
        private Common.UI.NumericBox numSamplingPer;
        private AbnormalDetectionAiPlugin.Learnings.LearningRatioView ratioView;
        private Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Label label3;
        private Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Label label4;
        private Common.UI.BoolBox blnInferOnEdge;
        private Common.UI.PanelEx panelEx5;
    }
}
