namespace EvlaTix.McAccidentStatusPlugin.Ctrls
{
    partial class McAccident2McInfoCtrl
    {
        /// <summary> 
        /// 必要なデザイナ変数です。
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

        #region コンポーネント デザイナで生成されたコード

        /// <summary> 
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.pnlHeader = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.lblInventoryNumber = new Ralvero.Common.UI.LabelEx();
            this.labelEx3 = new Ralvero.Common.UI.LabelEx();
            this.panel21 = new System.Windows.Forms.Panel();
            this.lblAssetNumber = new Ralvero.Common.UI.LabelEx();
            this.labelEx4 = new Ralvero.Common.UI.LabelEx();
            this.panel20 = new System.Windows.Forms.Panel();
            this.lblOperationDate = new Ralvero.Common.UI.LabelEx();
            this.labelEx2 = new Ralvero.Common.UI.LabelEx();
            this.panel8 = new System.Windows.Forms.Panel();
            this.lblCostCenter = new Ralvero.Common.UI.LabelEx();
            this.labelEx9 = new Ralvero.Common.UI.LabelEx();
            this.panel9 = new System.Windows.Forms.Panel();
            this.lblMakerName = new Ralvero.Common.UI.LabelEx();
            this.labelEx11 = new Ralvero.Common.UI.LabelEx();
            this.panel10 = new System.Windows.Forms.Panel();
            this.lblSerialNo = new Ralvero.Common.UI.LabelEx();
            this.labelEx13 = new Ralvero.Common.UI.LabelEx();
            this.pnlSeparator = new Ralvero.Common.UI.PanelEx();
            this.lblMcName = new Ralvero.Common.UI.LabelEx();
            this.pnlHeader.SuspendLayout();
            this.panel3.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.panel1.SuspendLayout();
            this.panel21.SuspendLayout();
            this.panel20.SuspendLayout();
            this.panel8.SuspendLayout();
            this.panel9.SuspendLayout();
            this.panel10.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlHeader
            // 
            this.pnlHeader.AutoSize = true;
            this.pnlHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlHeader.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.pnlHeader.Controls.Add(this.panel3);
            this.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlHeader.Location = new System.Drawing.Point(0, 0);
            this.pnlHeader.Name = "pnlHeader";
            this.pnlHeader.Padding = new System.Windows.Forms.Padding(10, 3, 10, 3);
            this.pnlHeader.Size = new System.Drawing.Size(600, 100);
            this.pnlHeader.TabIndex = 3;
            // 
            // panel3
            // 
            this.panel3.AutoSize = true;
            this.panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel3.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.panel3.Controls.Add(this.linerPanel4);
            this.panel3.Controls.Add(this.pnlSeparator);
            this.panel3.Controls.Add(this.lblMcName);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(10, 3);
            this.panel3.Name = "panel3";
            this.panel3.Padding = new System.Windows.Forms.Padding(3);
            this.panel3.Size = new System.Drawing.Size(580, 94);
            this.panel3.TabIndex = 11;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.panel1);
            this.linerPanel4.Controls.Add(this.panel21);
            this.linerPanel4.Controls.Add(this.panel20);
            this.linerPanel4.Controls.Add(this.panel8);
            this.linerPanel4.Controls.Add(this.panel9);
            this.linerPanel4.Controls.Add(this.panel10);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(3, 43);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(574, 48);
            this.linerPanel4.TabIndex = 11;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.lblInventoryNumber);
            this.panel1.Controls.Add(this.labelEx3);
            this.linerPanel4.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel1.Location = new System.Drawing.Point(478, 0);
            this.panel1.Name = "panel1";
            this.panel1.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.panel1.Size = new System.Drawing.Size(96, 48);
            this.panel1.TabIndex = 5;
            this.linerPanel4.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // lblInventoryNumber
            // 
            this.lblInventoryNumber.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblInventoryNumber.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblInventoryNumber.ForeColor2 = System.Drawing.Color.Empty;
            this.lblInventoryNumber.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblInventoryNumber.Location = new System.Drawing.Point(0, 20);
            this.lblInventoryNumber.Name = "lblInventoryNumber";
            this.lblInventoryNumber.ShadowColor = System.Drawing.Color.Empty;
            this.lblInventoryNumber.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblInventoryNumber.Size = new System.Drawing.Size(91, 28);
            this.lblInventoryNumber.TabIndex = 1;
            this.lblInventoryNumber.Text = "***";
            this.lblInventoryNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblInventoryNumber.WordWrap = false;
            // 
            // labelEx3
            // 
            this.labelEx3.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelEx3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx3.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx3.Location = new System.Drawing.Point(0, 0);
            this.labelEx3.Name = "labelEx3";
            this.labelEx3.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx3.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx3.Size = new System.Drawing.Size(91, 20);
            this.labelEx3.TabIndex = 0;
            this.labelEx3.Text = "||棚卸番号||";
            this.labelEx3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx3.WordWrap = false;
            // 
            // panel21
            // 
            this.panel21.Controls.Add(this.lblAssetNumber);
            this.panel21.Controls.Add(this.labelEx4);
            this.linerPanel4.SetHorizontalDock(this.panel21, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel21.Location = new System.Drawing.Point(382, 0);
            this.panel21.Name = "panel21";
            this.panel21.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.panel21.Size = new System.Drawing.Size(96, 48);
            this.panel21.TabIndex = 4;
            this.linerPanel4.SetVerticalDock(this.panel21, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // lblAssetNumber
            // 
            this.lblAssetNumber.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblAssetNumber.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblAssetNumber.ForeColor2 = System.Drawing.Color.Empty;
            this.lblAssetNumber.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblAssetNumber.Location = new System.Drawing.Point(0, 20);
            this.lblAssetNumber.Name = "lblAssetNumber";
            this.lblAssetNumber.ShadowColor = System.Drawing.Color.Empty;
            this.lblAssetNumber.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblAssetNumber.Size = new System.Drawing.Size(91, 28);
            this.lblAssetNumber.TabIndex = 1;
            this.lblAssetNumber.Text = "***";
            this.lblAssetNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblAssetNumber.WordWrap = false;
            // 
            // labelEx4
            // 
            this.labelEx4.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelEx4.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx4.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx4.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx4.Location = new System.Drawing.Point(0, 0);
            this.labelEx4.Name = "labelEx4";
            this.labelEx4.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx4.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx4.Size = new System.Drawing.Size(91, 20);
            this.labelEx4.TabIndex = 0;
            this.labelEx4.Text = "||資産番号||";
            this.labelEx4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx4.WordWrap = false;
            // 
            // panel20
            // 
            this.panel20.Controls.Add(this.lblOperationDate);
            this.panel20.Controls.Add(this.labelEx2);
            this.linerPanel4.SetHorizontalDock(this.panel20, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel20.Location = new System.Drawing.Point(286, 0);
            this.panel20.Name = "panel20";
            this.panel20.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.panel20.Size = new System.Drawing.Size(96, 48);
            this.panel20.TabIndex = 3;
            this.linerPanel4.SetVerticalDock(this.panel20, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // lblOperationDate
            // 
            this.lblOperationDate.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblOperationDate.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblOperationDate.ForeColor2 = System.Drawing.Color.Empty;
            this.lblOperationDate.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblOperationDate.Location = new System.Drawing.Point(0, 20);
            this.lblOperationDate.Name = "lblOperationDate";
            this.lblOperationDate.ShadowColor = System.Drawing.Color.Empty;
            this.lblOperationDate.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblOperationDate.Size = new System.Drawing.Size(91, 28);
            this.lblOperationDate.TabIndex = 1;
            this.lblOperationDate.Text = "***";
            this.lblOperationDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblOperationDate.WordWrap = false;
            // 
            // labelEx2
            // 
            this.labelEx2.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelEx2.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx2.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx2.Location = new System.Drawing.Point(0, 0);
            this.labelEx2.Name = "labelEx2";
            this.labelEx2.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx2.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx2.Size = new System.Drawing.Size(91, 20);
            this.labelEx2.TabIndex = 0;
            this.labelEx2.Text = "||稼働年月日||";
            this.labelEx2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx2.WordWrap = false;
            // 
            // panel8
            // 
            this.panel8.Controls.Add(this.lblCostCenter);
            this.panel8.Controls.Add(this.labelEx9);
            this.linerPanel4.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel8.Location = new System.Drawing.Point(190, 0);
            this.panel8.Name = "panel8";
            this.panel8.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.panel8.Size = new System.Drawing.Size(96, 48);
            this.panel8.TabIndex = 2;
            this.linerPanel4.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // lblCostCenter
            // 
            this.lblCostCenter.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblCostCenter.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblCostCenter.ForeColor2 = System.Drawing.Color.Empty;
            this.lblCostCenter.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblCostCenter.Location = new System.Drawing.Point(0, 20);
            this.lblCostCenter.Name = "lblCostCenter";
            this.lblCostCenter.ShadowColor = System.Drawing.Color.Empty;
            this.lblCostCenter.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblCostCenter.Size = new System.Drawing.Size(91, 28);
            this.lblCostCenter.TabIndex = 1;
            this.lblCostCenter.Text = "***";
            this.lblCostCenter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblCostCenter.WordWrap = false;
            // 
            // labelEx9
            // 
            this.labelEx9.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelEx9.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx9.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx9.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx9.Location = new System.Drawing.Point(0, 0);
            this.labelEx9.Name = "labelEx9";
            this.labelEx9.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx9.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx9.Size = new System.Drawing.Size(91, 20);
            this.labelEx9.TabIndex = 0;
            this.labelEx9.Text = "||原価センタ||";
            this.labelEx9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx9.WordWrap = false;
            // 
            // panel9
            // 
            this.panel9.Controls.Add(this.lblMakerName);
            this.panel9.Controls.Add(this.labelEx11);
            this.linerPanel4.SetHorizontalDock(this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel9.Location = new System.Drawing.Point(95, 0);
            this.panel9.Name = "panel9";
            this.panel9.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.panel9.Size = new System.Drawing.Size(95, 48);
            this.panel9.TabIndex = 1;
            this.linerPanel4.SetVerticalDock(this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // lblMakerName
            // 
            this.lblMakerName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblMakerName.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMakerName.ForeColor2 = System.Drawing.Color.Empty;
            this.lblMakerName.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblMakerName.Location = new System.Drawing.Point(0, 20);
            this.lblMakerName.Name = "lblMakerName";
            this.lblMakerName.ShadowColor = System.Drawing.Color.Empty;
            this.lblMakerName.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblMakerName.Size = new System.Drawing.Size(90, 28);
            this.lblMakerName.TabIndex = 1;
            this.lblMakerName.Text = "***";
            this.lblMakerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblMakerName.WordWrap = false;
            // 
            // labelEx11
            // 
            this.labelEx11.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelEx11.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx11.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx11.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx11.Location = new System.Drawing.Point(0, 0);
            this.labelEx11.Name = "labelEx11";
            this.labelEx11.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx11.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx11.Size = new System.Drawing.Size(90, 20);
            this.labelEx11.TabIndex = 0;
            this.labelEx11.Text = "||メーカ名||";
            this.labelEx11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx11.WordWrap = false;
            // 
            // panel10
            // 
            this.panel10.Controls.Add(this.lblSerialNo);
            this.panel10.Controls.Add(this.labelEx13);
            this.linerPanel4.SetHorizontalDock(this.panel10, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel10.Location = new System.Drawing.Point(0, 0);
            this.panel10.Name = "panel10";
            this.panel10.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.panel10.Size = new System.Drawing.Size(95, 48);
            this.panel10.TabIndex = 0;
            this.linerPanel4.SetVerticalDock(this.panel10, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // lblSerialNo
            // 
            this.lblSerialNo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblSerialNo.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblSerialNo.ForeColor2 = System.Drawing.Color.Empty;
            this.lblSerialNo.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblSerialNo.Location = new System.Drawing.Point(0, 20);
            this.lblSerialNo.Name = "lblSerialNo";
            this.lblSerialNo.ShadowColor = System.Drawing.Color.Empty;
            this.lblSerialNo.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblSerialNo.Size = new System.Drawing.Size(90, 28);
            this.lblSerialNo.TabIndex = 1;
            this.lblSerialNo.Text = "***";
            this.lblSerialNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblSerialNo.WordWrap = false;
            // 
            // labelEx13
            // 
            this.labelEx13.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelEx13.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx13.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx13.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx13.Location = new System.Drawing.Point(0, 0);
            this.labelEx13.Name = "labelEx13";
            this.labelEx13.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx13.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx13.Size = new System.Drawing.Size(90, 20);
            this.labelEx13.TabIndex = 0;
            this.labelEx13.Text = "||機番||";
            this.labelEx13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx13.WordWrap = false;
            // 
            // pnlSeparator
            // 
            this.pnlSeparator.AutoScrollControlIntoView = true;
            this.pnlSeparator.BackColor = System.Drawing.Color.Transparent;
            this.pnlSeparator.BorderColor = System.Drawing.Color.Black;
            this.pnlSeparator.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlSeparator.BorderWidth = 0;
            this.pnlSeparator.Curvature = 0;
            this.pnlSeparator.Cutting = 0;
            this.pnlSeparator.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSeparator.FillColor = System.Drawing.Color.Transparent;
            this.pnlSeparator.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlSeparator.FillColor2Position = 0.5F;
            this.pnlSeparator.FillColor3 = System.Drawing.Color.Empty;
            this.pnlSeparator.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlSeparator.Location = new System.Drawing.Point(3, 38);
            this.pnlSeparator.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlSeparator.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlSeparator.MouseWheelEnabled = true;
            this.pnlSeparator.Name = "pnlSeparator";
            this.pnlSeparator.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlSeparator.SeparatorWidth = 1;
            this.pnlSeparator.ShowHSeparator = true;
            this.pnlSeparator.ShowVSeparator = false;
            this.pnlSeparator.Size = new System.Drawing.Size(574, 5);
            this.pnlSeparator.TabIndex = 10;
            this.pnlSeparator.UseCurvatureLeftBottom = true;
            this.pnlSeparator.UseCurvatureLeftTop = true;
            this.pnlSeparator.UseCurvatureRightBottom = true;
            this.pnlSeparator.UseCurvatureRightTop = true;
            this.pnlSeparator.UseCuttingLeftBottom = true;
            this.pnlSeparator.UseCuttingLeftTop = true;
            this.pnlSeparator.UseCuttingRightBottom = true;
            this.pnlSeparator.UseCuttingRightTop = true;
            // 
            // lblMcName
            // 
            this.lblMcName.BackColor = System.Drawing.Color.Transparent;
            this.lblMcName.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblMcName.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMcName.ForeColor2 = System.Drawing.Color.Empty;
            this.lblMcName.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblMcName.Location = new System.Drawing.Point(3, 3);
            this.lblMcName.Name = "lblMcName";
            this.lblMcName.ShadowColor = System.Drawing.Color.Empty;
            this.lblMcName.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblMcName.Size = new System.Drawing.Size(574, 35);
            this.lblMcName.TabIndex = 0;
            this.lblMcName.Text = "***";
            this.lblMcName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblMcName.WordWrap = false;
            // 
            // McAccident2McInfoCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSize = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.pnlHeader);
            this.MinimumSize = new System.Drawing.Size(600, 0);
            this.Name = "McAccident2McInfoCtrl";
            this.Size = new System.Drawing.Size(600, 100);
            this.pnlHeader.ResumeLayout(false);
            this.pnlHeader.PerformLayout();
            this.panel3.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel21.ResumeLayout(false);
            this.panel20.ResumeLayout(false);
            this.panel8.ResumeLayout(false);
            this.panel9.ResumeLayout(false);
            this.panel10.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Panel pnlHeader;
        private System.Windows.Forms.Panel panel3;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Panel panel21;
        private Ralvero.Common.UI.LabelEx lblAssetNumber;
        private Ralvero.Common.UI.LabelEx labelEx4;
        private System.Windows.Forms.Panel panel20;
        private Ralvero.Common.UI.LabelEx lblOperationDate;
        private Ralvero.Common.UI.LabelEx labelEx2;
        private System.Windows.Forms.Panel panel8;
        private Ralvero.Common.UI.LabelEx lblCostCenter;
        private Ralvero.Common.UI.LabelEx labelEx9;
        private System.Windows.Forms.Panel panel9;
        private Ralvero.Common.UI.LabelEx lblMakerName;
        private Ralvero.Common.UI.LabelEx labelEx11;
        private System.Windows.Forms.Panel panel10;
        private Ralvero.Common.UI.LabelEx lblSerialNo;
        private Ralvero.Common.UI.LabelEx labelEx13;
        private Ralvero.Common.UI.PanelEx pnlSeparator;
        private Ralvero.Common.UI.LabelEx lblMcName;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LabelEx lblInventoryNumber;
        private Ralvero.Common.UI.LabelEx labelEx3;
    }
}
