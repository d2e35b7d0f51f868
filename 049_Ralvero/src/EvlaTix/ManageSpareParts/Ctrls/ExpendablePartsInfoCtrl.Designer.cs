namespace EvlaTix.ManageSpareParts.Ctrls {
	partial class ExpendablePartsInfoCtrl {
		/// <summary> 
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		#region コンポーネント デザイナーで生成されたコード
		/// <summary> 
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ExpendablePartsInfoCtrl));
            this.pnlBtnSelectMcs = new System.Windows.Forms.Panel();
            this.linerPanel16 = new Ralvero.Common.UI.LinerPanel();
            this.btnSelectMcs = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlParts = new Ralvero.Common.UI.PanelEx();
            this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
            this.pnlPartsNo = new System.Windows.Forms.Panel();
            this.labelEx6 = new Ralvero.Common.UI.LabelEx();
            this.tbxPartsNo = new System.Windows.Forms.TextBox();
            this.pnlPartsMaker = new System.Windows.Forms.Panel();
            this.labelEx8 = new Ralvero.Common.UI.LabelEx();
            this.tbxPartsMaker = new System.Windows.Forms.TextBox();
            this.pnlPartsName = new System.Windows.Forms.Panel();
            this.labelEx12 = new Ralvero.Common.UI.LabelEx();
            this.tbxPartsName = new System.Windows.Forms.TextBox();
            this.pnlPartsHeader = new System.Windows.Forms.Panel();
            this.panel6 = new System.Windows.Forms.Panel();
            this.labelEx15 = new Ralvero.Common.UI.LabelEx();
            this.panelEx2 = new Ralvero.Common.UI.PanelEx();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlStocks = new Ralvero.Common.UI.LinerPanel();
            this.panel23 = new System.Windows.Forms.Panel();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.pbxHintStockThreshold = new EvlaTix.KMLib.Controls.KmPictureBox();
            this.pnlThreshold = new Ralvero.Common.UI.LinerPanel();
            this.panel21 = new System.Windows.Forms.Panel();
            this.nbxStockShotageThreshold = new Ralvero.Common.UI.NumericBox();
            this.labelEx16 = new Ralvero.Common.UI.LabelEx();
            this.panel17 = new System.Windows.Forms.Panel();
            this.pnlStock = new Ralvero.Common.UI.LinerPanel();
            this.panel20 = new System.Windows.Forms.Panel();
            this.nbxStock = new Ralvero.Common.UI.NumericBox();
            this.labelEx3 = new Ralvero.Common.UI.LabelEx();
            this.pnlManager = new Ralvero.Common.UI.PanelEx();
            this.pnlMailAddress = new Ralvero.Common.UI.LinerPanel();
            this.panel40 = new System.Windows.Forms.Panel();
            this.pnlManagerMailAddress = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.tbxManagerMailAddressDomain = new System.Windows.Forms.TextBox();
            this.labelEx19 = new Ralvero.Common.UI.LabelEx();
            this.tbxManagerMailAddressBody = new System.Windows.Forms.TextBox();
            this.lblManagerMailAddress = new Ralvero.Common.UI.LabelEx();
            this.labelEx26 = new Ralvero.Common.UI.LabelEx();
            this.panelEx10 = new Ralvero.Common.UI.PanelEx();
            this.pnlCostAndSymbol = new Ralvero.Common.UI.LinerPanel();
            this.panel35 = new System.Windows.Forms.Panel();
            this.pnlSymbol = new Ralvero.Common.UI.LinerPanel();
            this.panel19 = new System.Windows.Forms.Panel();
            this.tbxCurrencySymbol = new System.Windows.Forms.TextBox();
            this.labelEx4 = new Ralvero.Common.UI.LabelEx();
            this.panel13 = new System.Windows.Forms.Panel();
            this.pnlCost = new Ralvero.Common.UI.LinerPanel();
            this.panel18 = new System.Windows.Forms.Panel();
            this.nbxCost = new Ralvero.Common.UI.NumericBox();
            this.labelEx5 = new Ralvero.Common.UI.LabelEx();
            this.pnlCostAndStock = new Ralvero.Common.UI.PanelEx();
            this.panelEx7 = new Ralvero.Common.UI.PanelEx();
            this.pnlSpecPdf = new Ralvero.Common.UI.PanelEx();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.pnlBtnsSpecPdf = new Ralvero.Common.UI.LinerPanel();
            this.btnDeleteSpecPdf = new EvlaTix.KMLib.Controls.KmButton();
            this.btnAddSpecPdf = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel9 = new Ralvero.Common.UI.LinerPanel();
            this.lblNoSpecPdf = new System.Windows.Forms.Label();
            this.lblSpecPdf = new System.Windows.Forms.LinkLabel();
            this.labelEx9 = new Ralvero.Common.UI.LabelEx();
            this.labelEx11 = new Ralvero.Common.UI.LabelEx();
            this.panelEx3 = new Ralvero.Common.UI.PanelEx();
            this.panelEx5 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.lblMcs = new Ralvero.Common.UI.LabelEx();
            this.labelEx20 = new Ralvero.Common.UI.LabelEx();
            this.panelEx6 = new Ralvero.Common.UI.PanelEx();
            this.pnlFactoryAndWarehouse = new Ralvero.Common.UI.PanelEx();
            this.pnlWarehouses = new Ralvero.Common.UI.LinerPanel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.pnlWarehouseCode = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.tbxWarehouseCode = new System.Windows.Forms.TextBox();
            this.labelEx10 = new Ralvero.Common.UI.LabelEx();
            this.panel7 = new System.Windows.Forms.Panel();
            this.pnlWarehouseName = new Ralvero.Common.UI.LinerPanel();
            this.panel14 = new System.Windows.Forms.Panel();
            this.tbxWarehouseName = new System.Windows.Forms.TextBox();
            this.labelEx1 = new Ralvero.Common.UI.LabelEx();
            this.pnlFactories = new Ralvero.Common.UI.LinerPanel();
            this.panel8 = new System.Windows.Forms.Panel();
            this.pnlFactory = new Ralvero.Common.UI.LinerPanel();
            this.lblFactory = new Ralvero.Common.UI.LabelEx();
            this.panel22 = new System.Windows.Forms.Panel();
            this.cbxFactories = new System.Windows.Forms.ComboBox();
            this.labelEx21 = new Ralvero.Common.UI.LabelEx();
            this.panel10 = new System.Windows.Forms.Panel();
            this.linerPanel11 = new Ralvero.Common.UI.LinerPanel();
            this.lblCompany = new Ralvero.Common.UI.LabelEx();
            this.labelEx17 = new Ralvero.Common.UI.LabelEx();
            this.panel9 = new System.Windows.Forms.Panel();
            this.linerPanel12 = new Ralvero.Common.UI.LinerPanel();
            this.lblCountry = new Ralvero.Common.UI.LabelEx();
            this.labelEx22 = new Ralvero.Common.UI.LabelEx();
            this.panelEx9 = new Ralvero.Common.UI.PanelEx();
            this.panelEx4 = new Ralvero.Common.UI.PanelEx();
            this.pnlSupplierMailAddressRoot = new Ralvero.Common.UI.LinerPanel();
            this.panel12 = new System.Windows.Forms.Panel();
            this.pnlSupplierMailAddress = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel21 = new Ralvero.Common.UI.LinerPanel();
            this.tbxSupplierAddressDomain = new System.Windows.Forms.TextBox();
            this.labelEx24 = new Ralvero.Common.UI.LabelEx();
            this.tbxSupplierAddressBody = new System.Windows.Forms.TextBox();
            this.lblSupplierMailAddress = new Ralvero.Common.UI.LabelEx();
            this.labelEx27 = new Ralvero.Common.UI.LabelEx();
            this.linerPanel15 = new Ralvero.Common.UI.LinerPanel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.pnlSupplierTell = new Ralvero.Common.UI.LinerPanel();
            this.panel16 = new System.Windows.Forms.Panel();
            this.tbxSupplierTell = new System.Windows.Forms.TextBox();
            this.labelEx7 = new Ralvero.Common.UI.LabelEx();
            this.panel11 = new System.Windows.Forms.Panel();
            this.pnlSupplierName = new Ralvero.Common.UI.LinerPanel();
            this.panel15 = new System.Windows.Forms.Panel();
            this.tbxSupplierName = new System.Windows.Forms.TextBox();
            this.labelEx14 = new Ralvero.Common.UI.LabelEx();
            this.panelEx11 = new Ralvero.Common.UI.PanelEx();
            this.ttipHintStockThreshold = new System.Windows.Forms.ToolTip(this.components);
            this.pnlBtnSelectMcs.SuspendLayout();
            this.linerPanel16.SuspendLayout();
            this.pnlParts.SuspendLayout();
            this.linerPanel10.SuspendLayout();
            this.pnlPartsNo.SuspendLayout();
            this.pnlPartsMaker.SuspendLayout();
            this.pnlPartsName.SuspendLayout();
            this.pnlPartsHeader.SuspendLayout();
            this.pnlStocks.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pbxHintStockThreshold)).BeginInit();
            this.pnlThreshold.SuspendLayout();
            this.pnlStock.SuspendLayout();
            this.pnlManager.SuspendLayout();
            this.pnlMailAddress.SuspendLayout();
            this.panel40.SuspendLayout();
            this.pnlManagerMailAddress.SuspendLayout();
            this.pnlCostAndSymbol.SuspendLayout();
            this.pnlSymbol.SuspendLayout();
            this.pnlCost.SuspendLayout();
            this.pnlCostAndStock.SuspendLayout();
            this.pnlSpecPdf.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.panel2.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.pnlBtnsSpecPdf.SuspendLayout();
            this.linerPanel9.SuspendLayout();
            this.panelEx5.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.panel4.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.pnlFactoryAndWarehouse.SuspendLayout();
            this.pnlWarehouses.SuspendLayout();
            this.pnlWarehouseCode.SuspendLayout();
            this.pnlWarehouseName.SuspendLayout();
            this.pnlFactories.SuspendLayout();
            this.pnlFactory.SuspendLayout();
            this.linerPanel11.SuspendLayout();
            this.linerPanel12.SuspendLayout();
            this.panelEx4.SuspendLayout();
            this.pnlSupplierMailAddressRoot.SuspendLayout();
            this.panel12.SuspendLayout();
            this.pnlSupplierMailAddress.SuspendLayout();
            this.linerPanel15.SuspendLayout();
            this.pnlSupplierTell.SuspendLayout();
            this.pnlSupplierName.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlBtnSelectMcs
            // 
            this.pnlBtnSelectMcs.Controls.Add(this.linerPanel16);
            this.linerPanel5.SetHorizontalDock(this.pnlBtnSelectMcs, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.pnlBtnSelectMcs.Location = new System.Drawing.Point(492, 0);
            this.pnlBtnSelectMcs.Name = "pnlBtnSelectMcs";
            this.pnlBtnSelectMcs.Size = new System.Drawing.Size(108, 30);
            this.pnlBtnSelectMcs.TabIndex = 0;
            this.linerPanel5.SetVerticalDock(this.pnlBtnSelectMcs, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel16
            // 
            this.linerPanel16.Controls.Add(this.btnSelectMcs);
            this.linerPanel16.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel16.Header.FontSize = 0F;
            this.linerPanel16.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel16.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel16.Header.Text = "";
            this.linerPanel16.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel16.Header.Visible = false;
            this.linerPanel16.Header.Width = 150;
            this.linerPanel16.Location = new System.Drawing.Point(0, 0);
            this.linerPanel16.Name = "linerPanel16";
            this.linerPanel16.Size = new System.Drawing.Size(108, 30);
            this.linerPanel16.TabIndex = 3;
            this.linerPanel16.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel16.UnderlineVisible = false;
            // 
            // btnSelectMcs
            // 
            this.btnSelectMcs.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectMcs.BackgroundImage")));
            this.btnSelectMcs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSelectMcs.BackgroundSize = 0;
            this.btnSelectMcs.DisabledImage = null;
            this.btnSelectMcs.EnabledImage = null;
            this.btnSelectMcs.FillColor = System.Drawing.Color.Transparent;
            this.btnSelectMcs.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel16.SetHorizontalDock(this.btnSelectMcs, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnSelectMcs.Location = new System.Drawing.Point(4, 0);
            this.btnSelectMcs.Name = "btnSelectMcs";
            this.btnSelectMcs.Size = new System.Drawing.Size(100, 30);
            this.btnSelectMcs.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnSelectMcs.TabIndex = 2;
            this.btnSelectMcs.Text = "||選択（**）||";
            this.btnSelectMcs.UseVisualStyleBackColor = true;
            this.linerPanel16.SetVerticalDock(this.btnSelectMcs, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnSelectMcs.Click += new System.EventHandler(this.btnSelectMcs_Click);
            // 
            // pnlParts
            // 
            this.pnlParts.AutoScrollControlIntoView = true;
            this.pnlParts.AutoSize = true;
            this.pnlParts.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlParts.BackColor = System.Drawing.Color.Transparent;
            this.pnlParts.BorderColor = System.Drawing.Color.Black;
            this.pnlParts.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlParts.BorderWidth = 0;
            this.pnlParts.Controls.Add(this.linerPanel10);
            this.pnlParts.Controls.Add(this.panelEx2);
            this.pnlParts.Curvature = ((byte)(0));
            this.pnlParts.Cutting = ((byte)(0));
            this.pnlParts.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlParts.FillColor = System.Drawing.Color.Transparent;
            this.pnlParts.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlParts.FillColor2Position = 0.5F;
            this.pnlParts.FillColor3 = System.Drawing.Color.Empty;
            this.pnlParts.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlParts.Location = new System.Drawing.Point(0, 0);
            this.pnlParts.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlParts.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlParts.MouseWheelEnabled = true;
            this.pnlParts.Name = "pnlParts";
            this.pnlParts.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlParts.SeparatorWidth = 1;
            this.pnlParts.ShowHSeparator = false;
            this.pnlParts.ShowVSeparator = false;
            this.pnlParts.Size = new System.Drawing.Size(600, 43);
            this.pnlParts.TabIndex = 2;
            this.pnlParts.UseCurvatureLeftBottom = true;
            this.pnlParts.UseCurvatureLeftTop = true;
            this.pnlParts.UseCurvatureRightBottom = true;
            this.pnlParts.UseCurvatureRightTop = true;
            this.pnlParts.UseCuttingLeftBottom = true;
            this.pnlParts.UseCuttingLeftTop = true;
            this.pnlParts.UseCuttingRightBottom = true;
            this.pnlParts.UseCuttingRightTop = true;
            // 
            // linerPanel10
            // 
            this.linerPanel10.Controls.Add(this.pnlPartsNo);
            this.linerPanel10.Controls.Add(this.pnlPartsMaker);
            this.linerPanel10.Controls.Add(this.pnlPartsName);
            this.linerPanel10.Controls.Add(this.pnlPartsHeader);
            this.linerPanel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel10.Header.FontSize = 0F;
            this.linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel10.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel10.Header.Text = "";
            this.linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.Header.Visible = false;
            this.linerPanel10.Header.Width = 150;
            this.linerPanel10.Location = new System.Drawing.Point(0, 5);
            this.linerPanel10.Name = "linerPanel10";
            this.linerPanel10.Size = new System.Drawing.Size(600, 38);
            this.linerPanel10.TabIndex = 12;
            this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel10.UnderlineVisible = false;
            // 
            // pnlPartsNo
            // 
            this.pnlPartsNo.Controls.Add(this.labelEx6);
            this.pnlPartsNo.Controls.Add(this.tbxPartsNo);
            this.linerPanel10.SetHorizontalDock(this.pnlPartsNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlPartsNo.Location = new System.Drawing.Point(420, 0);
            this.pnlPartsNo.Name = "pnlPartsNo";
            this.pnlPartsNo.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.pnlPartsNo.Size = new System.Drawing.Size(180, 38);
            this.pnlPartsNo.TabIndex = 4;
            this.linerPanel10.SetVerticalDock(this.pnlPartsNo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // labelEx6
            // 
            this.labelEx6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.labelEx6.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx6.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx6.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx6.Location = new System.Drawing.Point(0, 0);
            this.labelEx6.Name = "labelEx6";
            this.labelEx6.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx6.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx6.Size = new System.Drawing.Size(175, 19);
            this.labelEx6.TabIndex = 0;
            this.labelEx6.Text = "||型番||";
            this.labelEx6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx6.WordWrap = false;
            // 
            // tbxPartsNo
            // 
            this.tbxPartsNo.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.tbxPartsNo.Location = new System.Drawing.Point(0, 19);
            this.tbxPartsNo.Name = "tbxPartsNo";
            this.tbxPartsNo.Size = new System.Drawing.Size(175, 19);
            this.tbxPartsNo.TabIndex = 2;
            this.tbxPartsNo.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // pnlPartsMaker
            // 
            this.pnlPartsMaker.Controls.Add(this.labelEx8);
            this.pnlPartsMaker.Controls.Add(this.tbxPartsMaker);
            this.linerPanel10.SetHorizontalDock(this.pnlPartsMaker, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlPartsMaker.Location = new System.Drawing.Point(240, 0);
            this.pnlPartsMaker.Name = "pnlPartsMaker";
            this.pnlPartsMaker.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.pnlPartsMaker.Size = new System.Drawing.Size(180, 38);
            this.pnlPartsMaker.TabIndex = 3;
            this.linerPanel10.SetVerticalDock(this.pnlPartsMaker, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // labelEx8
            // 
            this.labelEx8.Dock = System.Windows.Forms.DockStyle.Fill;
            this.labelEx8.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx8.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx8.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx8.Location = new System.Drawing.Point(0, 0);
            this.labelEx8.Name = "labelEx8";
            this.labelEx8.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx8.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx8.Size = new System.Drawing.Size(175, 19);
            this.labelEx8.TabIndex = 0;
            this.labelEx8.Text = "||メーカ名||";
            this.labelEx8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx8.WordWrap = false;
            // 
            // tbxPartsMaker
            // 
            this.tbxPartsMaker.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.tbxPartsMaker.Location = new System.Drawing.Point(0, 19);
            this.tbxPartsMaker.Name = "tbxPartsMaker";
            this.tbxPartsMaker.Size = new System.Drawing.Size(175, 19);
            this.tbxPartsMaker.TabIndex = 2;
            this.tbxPartsMaker.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // pnlPartsName
            // 
            this.pnlPartsName.Controls.Add(this.labelEx12);
            this.pnlPartsName.Controls.Add(this.tbxPartsName);
            this.linerPanel10.SetHorizontalDock(this.pnlPartsName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlPartsName.Location = new System.Drawing.Point(60, 0);
            this.pnlPartsName.Name = "pnlPartsName";
            this.pnlPartsName.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.pnlPartsName.Size = new System.Drawing.Size(180, 38);
            this.pnlPartsName.TabIndex = 2;
            this.linerPanel10.SetVerticalDock(this.pnlPartsName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // labelEx12
            // 
            this.labelEx12.Dock = System.Windows.Forms.DockStyle.Fill;
            this.labelEx12.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx12.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx12.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx12.Location = new System.Drawing.Point(0, 0);
            this.labelEx12.Name = "labelEx12";
            this.labelEx12.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx12.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx12.Size = new System.Drawing.Size(175, 19);
            this.labelEx12.TabIndex = 0;
            this.labelEx12.Text = "||名称||";
            this.labelEx12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx12.WordWrap = false;
            // 
            // tbxPartsName
            // 
            this.tbxPartsName.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.tbxPartsName.Location = new System.Drawing.Point(0, 19);
            this.tbxPartsName.Name = "tbxPartsName";
            this.tbxPartsName.Size = new System.Drawing.Size(175, 19);
            this.tbxPartsName.TabIndex = 2;
            this.tbxPartsName.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // pnlPartsHeader
            // 
            this.pnlPartsHeader.Controls.Add(this.panel6);
            this.pnlPartsHeader.Controls.Add(this.labelEx15);
            this.linerPanel10.SetHorizontalDock(this.pnlPartsHeader, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlPartsHeader.Location = new System.Drawing.Point(0, 0);
            this.pnlPartsHeader.Name = "pnlPartsHeader";
            this.pnlPartsHeader.Size = new System.Drawing.Size(60, 38);
            this.pnlPartsHeader.TabIndex = 1;
            this.linerPanel10.SetVerticalDock(this.pnlPartsHeader, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel6
            // 
            this.panel6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel6.Location = new System.Drawing.Point(0, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(60, 18);
            this.panel6.TabIndex = 5;
            // 
            // labelEx15
            // 
            this.labelEx15.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.labelEx15.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx15.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx15.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx15.Location = new System.Drawing.Point(0, 18);
            this.labelEx15.Name = "labelEx15";
            this.labelEx15.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx15.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx15.Size = new System.Drawing.Size(60, 20);
            this.labelEx15.TabIndex = 0;
            this.labelEx15.Text = "||機器||";
            this.labelEx15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx15.WordWrap = false;
            // 
            // panelEx2
            // 
            this.panelEx2.AutoScrollControlIntoView = true;
            this.panelEx2.BackColor = System.Drawing.Color.Transparent;
            this.panelEx2.BorderColor = System.Drawing.Color.Black;
            this.panelEx2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx2.BorderWidth = 0;
            this.panelEx2.Curvature = ((byte)(0));
            this.panelEx2.Cutting = ((byte)(0));
            this.panelEx2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx2.FillColor = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2Position = 0.5F;
            this.panelEx2.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx2.Location = new System.Drawing.Point(0, 0);
            this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = true;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new System.Drawing.Size(600, 5);
            this.panelEx2.TabIndex = 11;
            this.panelEx2.UseCurvatureLeftBottom = true;
            this.panelEx2.UseCurvatureLeftTop = true;
            this.panelEx2.UseCurvatureRightBottom = true;
            this.panelEx2.UseCurvatureRightTop = true;
            this.panelEx2.UseCuttingLeftBottom = true;
            this.panelEx2.UseCuttingLeftTop = true;
            this.panelEx2.UseCuttingRightBottom = true;
            this.panelEx2.UseCuttingRightTop = true;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // pnlStocks
            // 
            this.pnlStocks.Controls.Add(this.panel23);
            this.pnlStocks.Controls.Add(this.linerPanel7);
            this.pnlStocks.Controls.Add(this.pnlThreshold);
            this.pnlStocks.Controls.Add(this.panel17);
            this.pnlStocks.Controls.Add(this.pnlStock);
            this.pnlStocks.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlStocks.Header.FontSize = 0F;
            this.pnlStocks.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlStocks.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlStocks.Header.Text = "";
            this.pnlStocks.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlStocks.Header.Visible = false;
            this.pnlStocks.Header.Width = 150;
            this.pnlStocks.Location = new System.Drawing.Point(0, 35);
            this.pnlStocks.Name = "pnlStocks";
            this.pnlStocks.Size = new System.Drawing.Size(600, 30);
            this.pnlStocks.TabIndex = 13;
            this.pnlStocks.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlStocks.UnderlineVisible = false;
            // 
            // panel23
            // 
            this.pnlStocks.SetHorizontalDock(this.panel23, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel23.Location = new System.Drawing.Point(475, 0);
            this.panel23.Name = "panel23";
            this.panel23.Size = new System.Drawing.Size(125, 30);
            this.panel23.TabIndex = 5;
            this.pnlStocks.SetVerticalDock(this.panel23, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.pbxHintStockThreshold);
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.pnlStocks.SetHorizontalDock(this.linerPanel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanel7.Location = new System.Drawing.Point(445, 0);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(30, 30);
            this.linerPanel7.TabIndex = 5;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            this.pnlStocks.SetVerticalDock(this.linerPanel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pbxHintStockThreshold
            // 
            this.pbxHintStockThreshold.DarkModeImageInvert = true;
            this.linerPanel7.SetHorizontalDock(this.pbxHintStockThreshold, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.pbxHintStockThreshold.Image = global::EvlaTix.ManageSpareParts.Properties.Resources.Help20Bk;
            this.pbxHintStockThreshold.Location = new System.Drawing.Point(5, 5);
            this.pbxHintStockThreshold.Name = "pbxHintStockThreshold";
            this.pbxHintStockThreshold.Size = new System.Drawing.Size(20, 20);
            this.pbxHintStockThreshold.TabIndex = 0;
            this.pbxHintStockThreshold.TabStop = false;
            this.ttipHintStockThreshold.SetToolTip(this.pbxHintStockThreshold, "||在庫数が閾値を下回った際、\r\n在庫管理者にメールにより通知されます。||");
            this.linerPanel7.SetVerticalDock(this.pbxHintStockThreshold, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // pnlThreshold
            // 
            this.pnlThreshold.Controls.Add(this.panel21);
            this.pnlThreshold.Controls.Add(this.nbxStockShotageThreshold);
            this.pnlThreshold.Controls.Add(this.labelEx16);
            this.pnlThreshold.Header.FontSize = 0F;
            this.pnlThreshold.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlThreshold.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlThreshold.Header.Text = "";
            this.pnlThreshold.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlThreshold.Header.Visible = false;
            this.pnlThreshold.Header.Width = 150;
            this.pnlStocks.SetHorizontalDock(this.pnlThreshold, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlThreshold.Location = new System.Drawing.Point(225, 0);
            this.pnlThreshold.Name = "pnlThreshold";
            this.pnlThreshold.Size = new System.Drawing.Size(220, 30);
            this.pnlThreshold.TabIndex = 0;
            this.pnlThreshold.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlThreshold.UnderlineVisible = false;
            this.pnlStocks.SetVerticalDock(this.pnlThreshold, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel21
            // 
            this.pnlThreshold.SetHorizontalDock(this.panel21, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel21.Location = new System.Drawing.Point(217, 0);
            this.panel21.Name = "panel21";
            this.panel21.Size = new System.Drawing.Size(3, 30);
            this.panel21.TabIndex = 6;
            this.pnlThreshold.SetVerticalDock(this.panel21, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // nbxStockShotageThreshold
            // 
            this.nbxStockShotageThreshold.CanInputText = true;
            this.pnlThreshold.SetHorizontalDock(this.nbxStockShotageThreshold, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.nbxStockShotageThreshold.Location = new System.Drawing.Point(120, 6);
            this.nbxStockShotageThreshold.Name = "nbxStockShotageThreshold";
            this.nbxStockShotageThreshold.Size = new System.Drawing.Size(97, 19);
            this.nbxStockShotageThreshold.TabIndex = 1;
            this.nbxStockShotageThreshold.Text = "0";
            this.nbxStockShotageThreshold.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlThreshold.SetVerticalDock(this.nbxStockShotageThreshold, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.nbxStockShotageThreshold.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // labelEx16
            // 
            this.labelEx16.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx16.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx16.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlThreshold.SetHorizontalDock(this.labelEx16, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx16.Location = new System.Drawing.Point(0, 0);
            this.labelEx16.Name = "labelEx16";
            this.labelEx16.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx16.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx16.Size = new System.Drawing.Size(120, 30);
            this.labelEx16.TabIndex = 0;
            this.labelEx16.Text = "||アラーム閾値[個]||";
            this.labelEx16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlThreshold.SetVerticalDock(this.labelEx16, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx16.WordWrap = false;
            // 
            // panel17
            // 
            this.pnlStocks.SetHorizontalDock(this.panel17, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel17.Location = new System.Drawing.Point(210, 0);
            this.panel17.Name = "panel17";
            this.panel17.Size = new System.Drawing.Size(15, 30);
            this.panel17.TabIndex = 4;
            this.pnlStocks.SetVerticalDock(this.panel17, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlStock
            // 
            this.pnlStock.Controls.Add(this.panel20);
            this.pnlStock.Controls.Add(this.nbxStock);
            this.pnlStock.Controls.Add(this.labelEx3);
            this.pnlStock.Header.FontSize = 0F;
            this.pnlStock.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlStock.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlStock.Header.Text = "";
            this.pnlStock.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlStock.Header.Visible = false;
            this.pnlStock.Header.Width = 150;
            this.pnlStocks.SetHorizontalDock(this.pnlStock, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlStock.Location = new System.Drawing.Point(0, 0);
            this.pnlStock.Name = "pnlStock";
            this.pnlStock.Size = new System.Drawing.Size(210, 30);
            this.pnlStock.TabIndex = 2;
            this.pnlStock.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlStock.UnderlineVisible = false;
            this.pnlStocks.SetVerticalDock(this.pnlStock, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel20
            // 
            this.pnlStock.SetHorizontalDock(this.panel20, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel20.Location = new System.Drawing.Point(207, 0);
            this.panel20.Name = "panel20";
            this.panel20.Size = new System.Drawing.Size(3, 30);
            this.panel20.TabIndex = 6;
            this.pnlStock.SetVerticalDock(this.panel20, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // nbxStock
            // 
            this.nbxStock.CanInputText = true;
            this.pnlStock.SetHorizontalDock(this.nbxStock, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.nbxStock.Location = new System.Drawing.Point(110, 6);
            this.nbxStock.Name = "nbxStock";
            this.nbxStock.Size = new System.Drawing.Size(97, 19);
            this.nbxStock.TabIndex = 1;
            this.nbxStock.Text = "0";
            this.nbxStock.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlStock.SetVerticalDock(this.nbxStock, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.nbxStock.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // labelEx3
            // 
            this.labelEx3.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx3.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlStock.SetHorizontalDock(this.labelEx3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx3.Location = new System.Drawing.Point(0, 0);
            this.labelEx3.Name = "labelEx3";
            this.labelEx3.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx3.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx3.Size = new System.Drawing.Size(110, 30);
            this.labelEx3.TabIndex = 0;
            this.labelEx3.Text = "||在庫数[個]||";
            this.labelEx3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlStock.SetVerticalDock(this.labelEx3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx3.WordWrap = false;
            // 
            // pnlManager
            // 
            this.pnlManager.AutoScrollControlIntoView = true;
            this.pnlManager.AutoSize = true;
            this.pnlManager.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlManager.BackColor = System.Drawing.Color.Transparent;
            this.pnlManager.BorderColor = System.Drawing.Color.Black;
            this.pnlManager.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlManager.BorderWidth = 0;
            this.pnlManager.Controls.Add(this.pnlMailAddress);
            this.pnlManager.Controls.Add(this.panelEx10);
            this.pnlManager.Curvature = ((byte)(0));
            this.pnlManager.Cutting = ((byte)(0));
            this.pnlManager.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlManager.FillColor = System.Drawing.Color.Transparent;
            this.pnlManager.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlManager.FillColor2Position = 0.5F;
            this.pnlManager.FillColor3 = System.Drawing.Color.Empty;
            this.pnlManager.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlManager.Location = new System.Drawing.Point(0, 208);
            this.pnlManager.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlManager.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlManager.MouseWheelEnabled = true;
            this.pnlManager.Name = "pnlManager";
            this.pnlManager.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlManager.SeparatorWidth = 1;
            this.pnlManager.ShowHSeparator = false;
            this.pnlManager.ShowVSeparator = false;
            this.pnlManager.Size = new System.Drawing.Size(600, 35);
            this.pnlManager.TabIndex = 21;
            this.pnlManager.UseCurvatureLeftBottom = true;
            this.pnlManager.UseCurvatureLeftTop = true;
            this.pnlManager.UseCurvatureRightBottom = true;
            this.pnlManager.UseCurvatureRightTop = true;
            this.pnlManager.UseCuttingLeftBottom = true;
            this.pnlManager.UseCuttingLeftTop = true;
            this.pnlManager.UseCuttingRightBottom = true;
            this.pnlManager.UseCuttingRightTop = true;
            // 
            // pnlMailAddress
            // 
            this.pnlMailAddress.Controls.Add(this.panel40);
            this.pnlMailAddress.Controls.Add(this.labelEx26);
            this.pnlMailAddress.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMailAddress.Header.FontSize = 0F;
            this.pnlMailAddress.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlMailAddress.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlMailAddress.Header.Text = "";
            this.pnlMailAddress.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMailAddress.Header.Visible = false;
            this.pnlMailAddress.Header.Width = 150;
            this.pnlMailAddress.Location = new System.Drawing.Point(0, 5);
            this.pnlMailAddress.Name = "pnlMailAddress";
            this.pnlMailAddress.Size = new System.Drawing.Size(600, 30);
            this.pnlMailAddress.TabIndex = 13;
            this.pnlMailAddress.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMailAddress.UnderlineVisible = false;
            // 
            // panel40
            // 
            this.panel40.Controls.Add(this.pnlManagerMailAddress);
            this.panel40.Controls.Add(this.lblManagerMailAddress);
            this.pnlMailAddress.SetHorizontalDock(this.panel40, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel40.Location = new System.Drawing.Point(150, 0);
            this.panel40.Name = "panel40";
            this.panel40.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.panel40.Size = new System.Drawing.Size(450, 30);
            this.panel40.TabIndex = 0;
            this.pnlMailAddress.SetVerticalDock(this.panel40, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlManagerMailAddress
            // 
            this.pnlManagerMailAddress.Controls.Add(this.linerPanel1);
            this.pnlManagerMailAddress.Controls.Add(this.tbxManagerMailAddressDomain);
            this.pnlManagerMailAddress.Controls.Add(this.labelEx19);
            this.pnlManagerMailAddress.Controls.Add(this.tbxManagerMailAddressBody);
            this.pnlManagerMailAddress.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlManagerMailAddress.Header.FontSize = 0F;
            this.pnlManagerMailAddress.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlManagerMailAddress.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlManagerMailAddress.Header.Text = "";
            this.pnlManagerMailAddress.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlManagerMailAddress.Header.Visible = false;
            this.pnlManagerMailAddress.Header.Width = 150;
            this.pnlManagerMailAddress.Location = new System.Drawing.Point(0, 0);
            this.pnlManagerMailAddress.Name = "pnlManagerMailAddress";
            this.pnlManagerMailAddress.Size = new System.Drawing.Size(445, 30);
            this.pnlManagerMailAddress.TabIndex = 2;
            this.pnlManagerMailAddress.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlManagerMailAddress.UnderlineVisible = false;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.pnlManagerMailAddress.SetHorizontalDock(this.linerPanel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanel1.Location = new System.Drawing.Point(385, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(60, 30);
            this.linerPanel1.TabIndex = 3;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            this.pnlManagerMailAddress.SetVerticalDock(this.linerPanel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // tbxManagerMailAddressDomain
            // 
            this.pnlManagerMailAddress.SetHorizontalDock(this.tbxManagerMailAddressDomain, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tbxManagerMailAddressDomain.Location = new System.Drawing.Point(200, 6);
            this.tbxManagerMailAddressDomain.Name = "tbxManagerMailAddressDomain";
            this.tbxManagerMailAddressDomain.Size = new System.Drawing.Size(185, 19);
            this.tbxManagerMailAddressDomain.TabIndex = 1;
            this.pnlManagerMailAddress.SetVerticalDock(this.tbxManagerMailAddressDomain, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.tbxManagerMailAddressDomain.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // labelEx19
            // 
            this.labelEx19.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx19.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlManagerMailAddress.SetHorizontalDock(this.labelEx19, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx19.Location = new System.Drawing.Point(185, 0);
            this.labelEx19.Name = "labelEx19";
            this.labelEx19.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx19.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx19.Size = new System.Drawing.Size(15, 30);
            this.labelEx19.TabIndex = 2;
            this.labelEx19.Text = "@";
            this.labelEx19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.pnlManagerMailAddress.SetVerticalDock(this.labelEx19, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx19.WordWrap = true;
            // 
            // tbxManagerMailAddressBody
            // 
            this.pnlManagerMailAddress.SetHorizontalDock(this.tbxManagerMailAddressBody, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tbxManagerMailAddressBody.Location = new System.Drawing.Point(0, 6);
            this.tbxManagerMailAddressBody.Name = "tbxManagerMailAddressBody";
            this.tbxManagerMailAddressBody.Size = new System.Drawing.Size(185, 19);
            this.tbxManagerMailAddressBody.TabIndex = 0;
            this.pnlManagerMailAddress.SetVerticalDock(this.tbxManagerMailAddressBody, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.tbxManagerMailAddressBody.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // lblManagerMailAddress
            // 
            this.lblManagerMailAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblManagerMailAddress.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblManagerMailAddress.ForeColor2 = System.Drawing.Color.Empty;
            this.lblManagerMailAddress.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblManagerMailAddress.Location = new System.Drawing.Point(0, 0);
            this.lblManagerMailAddress.Name = "lblManagerMailAddress";
            this.lblManagerMailAddress.ShadowColor = System.Drawing.Color.Empty;
            this.lblManagerMailAddress.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblManagerMailAddress.Size = new System.Drawing.Size(445, 30);
            this.lblManagerMailAddress.TabIndex = 3;
            this.lblManagerMailAddress.Text = "***";
            this.lblManagerMailAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblManagerMailAddress.WordWrap = true;
            // 
            // labelEx26
            // 
            this.labelEx26.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx26.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx26.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlMailAddress.SetHorizontalDock(this.labelEx26, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx26.Location = new System.Drawing.Point(0, 0);
            this.labelEx26.Name = "labelEx26";
            this.labelEx26.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx26.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx26.Size = new System.Drawing.Size(150, 30);
            this.labelEx26.TabIndex = 0;
            this.labelEx26.Text = "||在庫管理者メールアドレス||";
            this.labelEx26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMailAddress.SetVerticalDock(this.labelEx26, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx26.WordWrap = false;
            // 
            // panelEx10
            // 
            this.panelEx10.AutoScrollControlIntoView = true;
            this.panelEx10.BackColor = System.Drawing.Color.Transparent;
            this.panelEx10.BorderColor = System.Drawing.Color.Black;
            this.panelEx10.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx10.BorderWidth = 0;
            this.panelEx10.Curvature = ((byte)(0));
            this.panelEx10.Cutting = ((byte)(0));
            this.panelEx10.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx10.FillColor = System.Drawing.Color.Transparent;
            this.panelEx10.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx10.FillColor2Position = 0.5F;
            this.panelEx10.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx10.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx10.Location = new System.Drawing.Point(0, 0);
            this.panelEx10.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx10.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx10.MouseWheelEnabled = true;
            this.panelEx10.Name = "panelEx10";
            this.panelEx10.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx10.SeparatorWidth = 1;
            this.panelEx10.ShowHSeparator = true;
            this.panelEx10.ShowVSeparator = false;
            this.panelEx10.Size = new System.Drawing.Size(600, 5);
            this.panelEx10.TabIndex = 14;
            this.panelEx10.UseCurvatureLeftBottom = true;
            this.panelEx10.UseCurvatureLeftTop = true;
            this.panelEx10.UseCurvatureRightBottom = true;
            this.panelEx10.UseCurvatureRightTop = true;
            this.panelEx10.UseCuttingLeftBottom = true;
            this.panelEx10.UseCuttingLeftTop = true;
            this.panelEx10.UseCuttingRightBottom = true;
            this.panelEx10.UseCuttingRightTop = true;
            // 
            // pnlCostAndSymbol
            // 
            this.pnlCostAndSymbol.Controls.Add(this.panel35);
            this.pnlCostAndSymbol.Controls.Add(this.pnlSymbol);
            this.pnlCostAndSymbol.Controls.Add(this.panel13);
            this.pnlCostAndSymbol.Controls.Add(this.pnlCost);
            this.pnlCostAndSymbol.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlCostAndSymbol.Header.FontSize = 0F;
            this.pnlCostAndSymbol.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlCostAndSymbol.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlCostAndSymbol.Header.Text = "";
            this.pnlCostAndSymbol.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCostAndSymbol.Header.Visible = false;
            this.pnlCostAndSymbol.Header.Width = 150;
            this.pnlCostAndSymbol.Location = new System.Drawing.Point(0, 5);
            this.pnlCostAndSymbol.Name = "pnlCostAndSymbol";
            this.pnlCostAndSymbol.Size = new System.Drawing.Size(600, 30);
            this.pnlCostAndSymbol.TabIndex = 13;
            this.pnlCostAndSymbol.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlCostAndSymbol.UnderlineVisible = false;
            // 
            // panel35
            // 
            this.pnlCostAndSymbol.SetHorizontalDock(this.panel35, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel35.Location = new System.Drawing.Point(445, 0);
            this.panel35.Name = "panel35";
            this.panel35.Size = new System.Drawing.Size(155, 30);
            this.panel35.TabIndex = 4;
            this.pnlCostAndSymbol.SetVerticalDock(this.panel35, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlSymbol
            // 
            this.pnlSymbol.Controls.Add(this.panel19);
            this.pnlSymbol.Controls.Add(this.tbxCurrencySymbol);
            this.pnlSymbol.Controls.Add(this.labelEx4);
            this.pnlSymbol.Header.FontSize = 0F;
            this.pnlSymbol.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlSymbol.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlSymbol.Header.Text = "";
            this.pnlSymbol.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlSymbol.Header.Visible = false;
            this.pnlSymbol.Header.Width = 150;
            this.pnlCostAndSymbol.SetHorizontalDock(this.pnlSymbol, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlSymbol.Location = new System.Drawing.Point(225, 0);
            this.pnlSymbol.Name = "pnlSymbol";
            this.pnlSymbol.Size = new System.Drawing.Size(220, 30);
            this.pnlSymbol.TabIndex = 8;
            this.pnlSymbol.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlSymbol.UnderlineVisible = false;
            this.pnlCostAndSymbol.SetVerticalDock(this.pnlSymbol, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel19
            // 
            this.pnlSymbol.SetHorizontalDock(this.panel19, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel19.Location = new System.Drawing.Point(217, 0);
            this.panel19.Name = "panel19";
            this.panel19.Size = new System.Drawing.Size(3, 30);
            this.panel19.TabIndex = 6;
            this.pnlSymbol.SetVerticalDock(this.panel19, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // tbxCurrencySymbol
            // 
            this.pnlSymbol.SetHorizontalDock(this.tbxCurrencySymbol, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tbxCurrencySymbol.Location = new System.Drawing.Point(120, 6);
            this.tbxCurrencySymbol.Name = "tbxCurrencySymbol";
            this.tbxCurrencySymbol.Size = new System.Drawing.Size(97, 19);
            this.tbxCurrencySymbol.TabIndex = 2;
            this.pnlSymbol.SetVerticalDock(this.tbxCurrencySymbol, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.tbxCurrencySymbol.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // labelEx4
            // 
            this.labelEx4.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx4.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx4.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlSymbol.SetHorizontalDock(this.labelEx4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx4.Location = new System.Drawing.Point(0, 0);
            this.labelEx4.Name = "labelEx4";
            this.labelEx4.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx4.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx4.Size = new System.Drawing.Size(120, 30);
            this.labelEx4.TabIndex = 0;
            this.labelEx4.Text = "||通貨単位||";
            this.labelEx4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlSymbol.SetVerticalDock(this.labelEx4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx4.WordWrap = false;
            // 
            // panel13
            // 
            this.pnlCostAndSymbol.SetHorizontalDock(this.panel13, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel13.Location = new System.Drawing.Point(210, 0);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(15, 30);
            this.panel13.TabIndex = 6;
            this.pnlCostAndSymbol.SetVerticalDock(this.panel13, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlCost
            // 
            this.pnlCost.Controls.Add(this.panel18);
            this.pnlCost.Controls.Add(this.nbxCost);
            this.pnlCost.Controls.Add(this.labelEx5);
            this.pnlCost.Header.FontSize = 0F;
            this.pnlCost.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlCost.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlCost.Header.Text = "";
            this.pnlCost.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCost.Header.Visible = false;
            this.pnlCost.Header.Width = 150;
            this.pnlCostAndSymbol.SetHorizontalDock(this.pnlCost, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlCost.Location = new System.Drawing.Point(0, 0);
            this.pnlCost.Name = "pnlCost";
            this.pnlCost.Size = new System.Drawing.Size(210, 30);
            this.pnlCost.TabIndex = 7;
            this.pnlCost.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlCost.UnderlineVisible = false;
            this.pnlCostAndSymbol.SetVerticalDock(this.pnlCost, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel18
            // 
            this.pnlCost.SetHorizontalDock(this.panel18, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel18.Location = new System.Drawing.Point(207, 0);
            this.panel18.Name = "panel18";
            this.panel18.Size = new System.Drawing.Size(3, 30);
            this.panel18.TabIndex = 6;
            this.pnlCost.SetVerticalDock(this.panel18, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // nbxCost
            // 
            this.nbxCost.CanInputText = true;
            this.pnlCost.SetHorizontalDock(this.nbxCost, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.nbxCost.Location = new System.Drawing.Point(110, 6);
            this.nbxCost.Name = "nbxCost";
            this.nbxCost.Size = new System.Drawing.Size(97, 19);
            this.nbxCost.TabIndex = 1;
            this.nbxCost.Text = "0";
            this.nbxCost.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlCost.SetVerticalDock(this.nbxCost, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.nbxCost.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // labelEx5
            // 
            this.labelEx5.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx5.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx5.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlCost.SetHorizontalDock(this.labelEx5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx5.Location = new System.Drawing.Point(0, 0);
            this.labelEx5.Name = "labelEx5";
            this.labelEx5.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx5.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx5.Size = new System.Drawing.Size(110, 30);
            this.labelEx5.TabIndex = 0;
            this.labelEx5.Text = "||単価||";
            this.labelEx5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCost.SetVerticalDock(this.labelEx5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx5.WordWrap = false;
            // 
            // pnlCostAndStock
            // 
            this.pnlCostAndStock.AutoScrollControlIntoView = true;
            this.pnlCostAndStock.AutoSize = true;
            this.pnlCostAndStock.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlCostAndStock.BackColor = System.Drawing.Color.Transparent;
            this.pnlCostAndStock.BorderColor = System.Drawing.Color.Black;
            this.pnlCostAndStock.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlCostAndStock.BorderWidth = 0;
            this.pnlCostAndStock.Controls.Add(this.pnlStocks);
            this.pnlCostAndStock.Controls.Add(this.pnlCostAndSymbol);
            this.pnlCostAndStock.Controls.Add(this.panelEx7);
            this.pnlCostAndStock.Curvature = ((byte)(0));
            this.pnlCostAndStock.Cutting = ((byte)(0));
            this.pnlCostAndStock.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlCostAndStock.FillColor = System.Drawing.Color.Transparent;
            this.pnlCostAndStock.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlCostAndStock.FillColor2Position = 0.5F;
            this.pnlCostAndStock.FillColor3 = System.Drawing.Color.Empty;
            this.pnlCostAndStock.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlCostAndStock.Location = new System.Drawing.Point(0, 78);
            this.pnlCostAndStock.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlCostAndStock.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlCostAndStock.MouseWheelEnabled = true;
            this.pnlCostAndStock.Name = "pnlCostAndStock";
            this.pnlCostAndStock.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlCostAndStock.SeparatorWidth = 1;
            this.pnlCostAndStock.ShowHSeparator = false;
            this.pnlCostAndStock.ShowVSeparator = false;
            this.pnlCostAndStock.Size = new System.Drawing.Size(600, 65);
            this.pnlCostAndStock.TabIndex = 23;
            this.pnlCostAndStock.UseCurvatureLeftBottom = true;
            this.pnlCostAndStock.UseCurvatureLeftTop = true;
            this.pnlCostAndStock.UseCurvatureRightBottom = true;
            this.pnlCostAndStock.UseCurvatureRightTop = true;
            this.pnlCostAndStock.UseCuttingLeftBottom = true;
            this.pnlCostAndStock.UseCuttingLeftTop = true;
            this.pnlCostAndStock.UseCuttingRightBottom = true;
            this.pnlCostAndStock.UseCuttingRightTop = true;
            // 
            // panelEx7
            // 
            this.panelEx7.AutoScrollControlIntoView = true;
            this.panelEx7.BackColor = System.Drawing.Color.Transparent;
            this.panelEx7.BorderColor = System.Drawing.Color.Black;
            this.panelEx7.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx7.BorderWidth = 0;
            this.panelEx7.Curvature = ((byte)(0));
            this.panelEx7.Cutting = ((byte)(0));
            this.panelEx7.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx7.FillColor = System.Drawing.Color.Transparent;
            this.panelEx7.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx7.FillColor2Position = 0.5F;
            this.panelEx7.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx7.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx7.Location = new System.Drawing.Point(0, 0);
            this.panelEx7.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx7.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx7.MouseWheelEnabled = true;
            this.panelEx7.Name = "panelEx7";
            this.panelEx7.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx7.SeparatorWidth = 1;
            this.panelEx7.ShowHSeparator = true;
            this.panelEx7.ShowVSeparator = false;
            this.panelEx7.Size = new System.Drawing.Size(600, 5);
            this.panelEx7.TabIndex = 12;
            this.panelEx7.UseCurvatureLeftBottom = true;
            this.panelEx7.UseCurvatureLeftTop = true;
            this.panelEx7.UseCurvatureRightBottom = true;
            this.panelEx7.UseCurvatureRightTop = true;
            this.panelEx7.UseCuttingLeftBottom = true;
            this.panelEx7.UseCuttingLeftTop = true;
            this.panelEx7.UseCuttingRightBottom = true;
            this.panelEx7.UseCuttingRightTop = true;
            // 
            // pnlSpecPdf
            // 
            this.pnlSpecPdf.AutoScrollControlIntoView = true;
            this.pnlSpecPdf.AutoSize = true;
            this.pnlSpecPdf.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlSpecPdf.BackColor = System.Drawing.Color.Transparent;
            this.pnlSpecPdf.BorderColor = System.Drawing.Color.Black;
            this.pnlSpecPdf.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlSpecPdf.BorderWidth = 0;
            this.pnlSpecPdf.Controls.Add(this.linerPanel2);
            this.pnlSpecPdf.Controls.Add(this.panelEx3);
            this.pnlSpecPdf.Curvature = ((byte)(0));
            this.pnlSpecPdf.Cutting = ((byte)(0));
            this.pnlSpecPdf.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSpecPdf.FillColor = System.Drawing.Color.Transparent;
            this.pnlSpecPdf.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlSpecPdf.FillColor2Position = 0.5F;
            this.pnlSpecPdf.FillColor3 = System.Drawing.Color.Empty;
            this.pnlSpecPdf.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlSpecPdf.Location = new System.Drawing.Point(0, 43);
            this.pnlSpecPdf.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlSpecPdf.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlSpecPdf.MouseWheelEnabled = true;
            this.pnlSpecPdf.Name = "pnlSpecPdf";
            this.pnlSpecPdf.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlSpecPdf.SeparatorWidth = 1;
            this.pnlSpecPdf.ShowHSeparator = false;
            this.pnlSpecPdf.ShowVSeparator = false;
            this.pnlSpecPdf.Size = new System.Drawing.Size(600, 35);
            this.pnlSpecPdf.TabIndex = 22;
            this.pnlSpecPdf.UseCurvatureLeftBottom = true;
            this.pnlSpecPdf.UseCurvatureLeftTop = true;
            this.pnlSpecPdf.UseCurvatureRightBottom = true;
            this.pnlSpecPdf.UseCurvatureRightTop = true;
            this.pnlSpecPdf.UseCuttingLeftBottom = true;
            this.pnlSpecPdf.UseCuttingLeftTop = true;
            this.pnlSpecPdf.UseCuttingRightBottom = true;
            this.pnlSpecPdf.UseCuttingRightTop = true;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.panel2);
            this.linerPanel2.Controls.Add(this.labelEx11);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 5);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(600, 30);
            this.linerPanel2.TabIndex = 13;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.linerPanel3);
            this.panel2.Controls.Add(this.labelEx9);
            this.linerPanel2.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel2.Location = new System.Drawing.Point(110, 0);
            this.panel2.Name = "panel2";
            this.panel2.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.panel2.Size = new System.Drawing.Size(490, 30);
            this.panel2.TabIndex = 0;
            this.linerPanel2.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.pnlBtnsSpecPdf);
            this.linerPanel3.Controls.Add(this.linerPanel9);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 0);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(485, 30);
            this.linerPanel3.TabIndex = 2;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // pnlBtnsSpecPdf
            // 
            this.pnlBtnsSpecPdf.Controls.Add(this.btnDeleteSpecPdf);
            this.pnlBtnsSpecPdf.Controls.Add(this.btnAddSpecPdf);
            this.pnlBtnsSpecPdf.Header.FontSize = 0F;
            this.pnlBtnsSpecPdf.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlBtnsSpecPdf.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlBtnsSpecPdf.Header.Text = "";
            this.pnlBtnsSpecPdf.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlBtnsSpecPdf.Header.Visible = false;
            this.pnlBtnsSpecPdf.Header.Width = 150;
            this.linerPanel3.SetHorizontalDock(this.pnlBtnsSpecPdf, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlBtnsSpecPdf.Location = new System.Drawing.Point(420, 0);
            this.pnlBtnsSpecPdf.Name = "pnlBtnsSpecPdf";
            this.pnlBtnsSpecPdf.Size = new System.Drawing.Size(65, 30);
            this.pnlBtnsSpecPdf.TabIndex = 3;
            this.pnlBtnsSpecPdf.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlBtnsSpecPdf.UnderlineVisible = false;
            this.linerPanel3.SetVerticalDock(this.pnlBtnsSpecPdf, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnDeleteSpecPdf
            // 
            this.btnDeleteSpecPdf.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDeleteSpecPdf.BackgroundImage")));
            this.btnDeleteSpecPdf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDeleteSpecPdf.BackgroundSize = 0;
            this.btnDeleteSpecPdf.DisabledImage = null;
            this.btnDeleteSpecPdf.EnabledImage = null;
            this.btnDeleteSpecPdf.FillColor = System.Drawing.Color.Transparent;
            this.btnDeleteSpecPdf.FillColor2 = System.Drawing.Color.Transparent;
            this.btnDeleteSpecPdf.Font = new System.Drawing.Font("MS UI Gothic", 6.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlBtnsSpecPdf.SetHorizontalDock(this.btnDeleteSpecPdf, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnDeleteSpecPdf.Image = global::EvlaTix.ManageSpareParts.Properties.Resources.Cancel15;
            this.btnDeleteSpecPdf.Location = new System.Drawing.Point(5, 0);
            this.btnDeleteSpecPdf.Name = "btnDeleteSpecPdf";
            this.btnDeleteSpecPdf.Size = new System.Drawing.Size(30, 30);
            this.btnDeleteSpecPdf.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnDeleteSpecPdf.TabIndex = 12;
            this.btnDeleteSpecPdf.UseVisualStyleBackColor = true;
            this.pnlBtnsSpecPdf.SetVerticalDock(this.btnDeleteSpecPdf, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnDeleteSpecPdf.Click += new System.EventHandler(this.btnDeleteSpecPdf_Click);
            // 
            // btnAddSpecPdf
            // 
            this.btnAddSpecPdf.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAddSpecPdf.BackgroundImage")));
            this.btnAddSpecPdf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAddSpecPdf.BackgroundSize = 0;
            this.btnAddSpecPdf.DisabledImage = null;
            this.btnAddSpecPdf.EnabledImage = null;
            this.btnAddSpecPdf.FillColor = System.Drawing.Color.Transparent;
            this.btnAddSpecPdf.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAddSpecPdf.Font = new System.Drawing.Font("MS UI Gothic", 6.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlBtnsSpecPdf.SetHorizontalDock(this.btnAddSpecPdf, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnAddSpecPdf.Image = global::EvlaTix.ManageSpareParts.Properties.Resources.Folder;
            this.btnAddSpecPdf.Location = new System.Drawing.Point(35, 0);
            this.btnAddSpecPdf.Name = "btnAddSpecPdf";
            this.btnAddSpecPdf.Size = new System.Drawing.Size(30, 30);
            this.btnAddSpecPdf.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnAddSpecPdf.TabIndex = 11;
            this.btnAddSpecPdf.Text = "...";
            this.btnAddSpecPdf.UseVisualStyleBackColor = true;
            this.pnlBtnsSpecPdf.SetVerticalDock(this.btnAddSpecPdf, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnAddSpecPdf.Click += new System.EventHandler(this.btnAddSpecPdf_Click);
            // 
            // linerPanel9
            // 
            this.linerPanel9.Controls.Add(this.lblNoSpecPdf);
            this.linerPanel9.Controls.Add(this.lblSpecPdf);
            this.linerPanel9.Header.FontSize = 0F;
            this.linerPanel9.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel9.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel9.Header.Text = "";
            this.linerPanel9.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.Header.Visible = false;
            this.linerPanel9.Header.Width = 150;
            this.linerPanel3.SetHorizontalDock(this.linerPanel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel9.Location = new System.Drawing.Point(0, 0);
            this.linerPanel9.Name = "linerPanel9";
            this.linerPanel9.Size = new System.Drawing.Size(420, 30);
            this.linerPanel9.TabIndex = 5;
            this.linerPanel9.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel9.UnderlineVisible = false;
            this.linerPanel3.SetVerticalDock(this.linerPanel9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblNoSpecPdf
            // 
            this.lblNoSpecPdf.AutoSize = true;
            this.lblNoSpecPdf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.linerPanel9.SetHorizontalDock(this.lblNoSpecPdf, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblNoSpecPdf.Location = new System.Drawing.Point(53, 8);
            this.lblNoSpecPdf.Name = "lblNoSpecPdf";
            this.lblNoSpecPdf.Size = new System.Drawing.Size(38, 14);
            this.lblNoSpecPdf.TabIndex = 5;
            this.lblNoSpecPdf.Text = "||なし||";
            this.linerPanel9.SetVerticalDock(this.lblNoSpecPdf, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblSpecPdf
            // 
            this.lblSpecPdf.AutoSize = true;
            this.lblSpecPdf.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel9.SetHorizontalDock(this.lblSpecPdf, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblSpecPdf.Location = new System.Drawing.Point(0, 9);
            this.lblSpecPdf.Name = "lblSpecPdf";
            this.lblSpecPdf.Size = new System.Drawing.Size(53, 12);
            this.lblSpecPdf.TabIndex = 4;
            this.lblSpecPdf.TabStop = true;
            this.lblSpecPdf.Text = "*****.pdf";
            this.lblSpecPdf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.SetVerticalDock(this.lblSpecPdf, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.lblSpecPdf.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.lblSpecPdf_LinkClicked);
            this.lblSpecPdf.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // labelEx9
            // 
            this.labelEx9.Dock = System.Windows.Forms.DockStyle.Fill;
            this.labelEx9.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx9.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx9.Location = new System.Drawing.Point(0, 0);
            this.labelEx9.Name = "labelEx9";
            this.labelEx9.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx9.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx9.Size = new System.Drawing.Size(485, 30);
            this.labelEx9.TabIndex = 3;
            this.labelEx9.Text = "***";
            this.labelEx9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx9.WordWrap = true;
            // 
            // labelEx11
            // 
            this.labelEx11.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx11.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx11.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.linerPanel2.SetHorizontalDock(this.labelEx11, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx11.Location = new System.Drawing.Point(0, 0);
            this.labelEx11.Name = "labelEx11";
            this.labelEx11.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx11.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx11.Size = new System.Drawing.Size(110, 30);
            this.labelEx11.TabIndex = 0;
            this.labelEx11.Text = "||仕様書PDF||";
            this.labelEx11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.labelEx11, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx11.WordWrap = false;
            // 
            // panelEx3
            // 
            this.panelEx3.AutoScrollControlIntoView = true;
            this.panelEx3.BackColor = System.Drawing.Color.Transparent;
            this.panelEx3.BorderColor = System.Drawing.Color.Black;
            this.panelEx3.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx3.BorderWidth = 0;
            this.panelEx3.Curvature = ((byte)(0));
            this.panelEx3.Cutting = ((byte)(0));
            this.panelEx3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx3.FillColor = System.Drawing.Color.Transparent;
            this.panelEx3.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx3.FillColor2Position = 0.5F;
            this.panelEx3.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx3.Location = new System.Drawing.Point(0, 0);
            this.panelEx3.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx3.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx3.MouseWheelEnabled = true;
            this.panelEx3.Name = "panelEx3";
            this.panelEx3.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx3.SeparatorWidth = 1;
            this.panelEx3.ShowHSeparator = true;
            this.panelEx3.ShowVSeparator = false;
            this.panelEx3.Size = new System.Drawing.Size(600, 5);
            this.panelEx3.TabIndex = 12;
            this.panelEx3.UseCurvatureLeftBottom = true;
            this.panelEx3.UseCurvatureLeftTop = true;
            this.panelEx3.UseCurvatureRightBottom = true;
            this.panelEx3.UseCurvatureRightTop = true;
            this.panelEx3.UseCuttingLeftBottom = true;
            this.panelEx3.UseCuttingLeftTop = true;
            this.panelEx3.UseCuttingRightBottom = true;
            this.panelEx3.UseCuttingRightTop = true;
            // 
            // panelEx5
            // 
            this.panelEx5.AutoScrollControlIntoView = true;
            this.panelEx5.AutoSize = true;
            this.panelEx5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panelEx5.BackColor = System.Drawing.Color.Transparent;
            this.panelEx5.BorderColor = System.Drawing.Color.Black;
            this.panelEx5.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx5.BorderWidth = 0;
            this.panelEx5.Controls.Add(this.linerPanel5);
            this.panelEx5.Controls.Add(this.panelEx6);
            this.panelEx5.Curvature = ((byte)(0));
            this.panelEx5.Cutting = ((byte)(0));
            this.panelEx5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx5.FillColor = System.Drawing.Color.Transparent;
            this.panelEx5.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx5.FillColor2Position = 0.5F;
            this.panelEx5.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx5.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx5.Location = new System.Drawing.Point(0, 308);
            this.panelEx5.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx5.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx5.MouseWheelEnabled = true;
            this.panelEx5.Name = "panelEx5";
            this.panelEx5.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx5.SeparatorWidth = 1;
            this.panelEx5.ShowHSeparator = false;
            this.panelEx5.ShowVSeparator = false;
            this.panelEx5.Size = new System.Drawing.Size(600, 35);
            this.panelEx5.TabIndex = 22;
            this.panelEx5.UseCurvatureLeftBottom = true;
            this.panelEx5.UseCurvatureLeftTop = true;
            this.panelEx5.UseCurvatureRightBottom = true;
            this.panelEx5.UseCurvatureRightTop = true;
            this.panelEx5.UseCuttingLeftBottom = true;
            this.panelEx5.UseCuttingLeftTop = true;
            this.panelEx5.UseCuttingRightBottom = true;
            this.panelEx5.UseCuttingRightTop = true;
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.pnlBtnSelectMcs);
            this.linerPanel5.Controls.Add(this.panel4);
            this.linerPanel5.Controls.Add(this.labelEx20);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 5);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(600, 30);
            this.linerPanel5.TabIndex = 13;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.linerPanel6);
            this.linerPanel5.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel4.Location = new System.Drawing.Point(110, 0);
            this.panel4.Name = "panel4";
            this.panel4.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.panel4.Size = new System.Drawing.Size(382, 30);
            this.panel4.TabIndex = 0;
            this.linerPanel5.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.lblMcs);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 0);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(377, 30);
            this.linerPanel6.TabIndex = 2;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // lblMcs
            // 
            this.lblMcs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblMcs.ForeColor2 = System.Drawing.Color.Empty;
            this.lblMcs.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.linerPanel6.SetHorizontalDock(this.lblMcs, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblMcs.Location = new System.Drawing.Point(0, 0);
            this.lblMcs.Name = "lblMcs";
            this.lblMcs.ShadowColor = System.Drawing.Color.Empty;
            this.lblMcs.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblMcs.Size = new System.Drawing.Size(377, 30);
            this.lblMcs.TabIndex = 2;
            this.lblMcs.Text = "****";
            this.lblMcs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.SetVerticalDock(this.lblMcs, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.lblMcs.WordWrap = true;
            // 
            // labelEx20
            // 
            this.labelEx20.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx20.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx20.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.linerPanel5.SetHorizontalDock(this.labelEx20, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx20.Location = new System.Drawing.Point(0, 0);
            this.labelEx20.Name = "labelEx20";
            this.labelEx20.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx20.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx20.Size = new System.Drawing.Size(110, 30);
            this.labelEx20.TabIndex = 0;
            this.labelEx20.Text = "||設備||";
            this.labelEx20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.SetVerticalDock(this.labelEx20, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx20.WordWrap = false;
            // 
            // panelEx6
            // 
            this.panelEx6.AutoScrollControlIntoView = true;
            this.panelEx6.BackColor = System.Drawing.Color.Transparent;
            this.panelEx6.BorderColor = System.Drawing.Color.Black;
            this.panelEx6.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx6.BorderWidth = 0;
            this.panelEx6.Curvature = ((byte)(0));
            this.panelEx6.Cutting = ((byte)(0));
            this.panelEx6.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx6.FillColor = System.Drawing.Color.Transparent;
            this.panelEx6.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx6.FillColor2Position = 0.5F;
            this.panelEx6.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx6.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx6.Location = new System.Drawing.Point(0, 0);
            this.panelEx6.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx6.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx6.MouseWheelEnabled = true;
            this.panelEx6.Name = "panelEx6";
            this.panelEx6.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx6.SeparatorWidth = 1;
            this.panelEx6.ShowHSeparator = true;
            this.panelEx6.ShowVSeparator = false;
            this.panelEx6.Size = new System.Drawing.Size(600, 5);
            this.panelEx6.TabIndex = 14;
            this.panelEx6.UseCurvatureLeftBottom = true;
            this.panelEx6.UseCurvatureLeftTop = true;
            this.panelEx6.UseCurvatureRightBottom = true;
            this.panelEx6.UseCurvatureRightTop = true;
            this.panelEx6.UseCuttingLeftBottom = true;
            this.panelEx6.UseCuttingLeftTop = true;
            this.panelEx6.UseCuttingRightBottom = true;
            this.panelEx6.UseCuttingRightTop = true;
            // 
            // pnlFactoryAndWarehouse
            // 
            this.pnlFactoryAndWarehouse.AutoScrollControlIntoView = true;
            this.pnlFactoryAndWarehouse.AutoSize = true;
            this.pnlFactoryAndWarehouse.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlFactoryAndWarehouse.BackColor = System.Drawing.Color.Transparent;
            this.pnlFactoryAndWarehouse.BorderColor = System.Drawing.Color.Black;
            this.pnlFactoryAndWarehouse.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlFactoryAndWarehouse.BorderWidth = 0;
            this.pnlFactoryAndWarehouse.Controls.Add(this.pnlWarehouses);
            this.pnlFactoryAndWarehouse.Controls.Add(this.pnlFactories);
            this.pnlFactoryAndWarehouse.Controls.Add(this.panelEx9);
            this.pnlFactoryAndWarehouse.Curvature = ((byte)(0));
            this.pnlFactoryAndWarehouse.Cutting = ((byte)(0));
            this.pnlFactoryAndWarehouse.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlFactoryAndWarehouse.FillColor = System.Drawing.Color.Transparent;
            this.pnlFactoryAndWarehouse.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlFactoryAndWarehouse.FillColor2Position = 0.5F;
            this.pnlFactoryAndWarehouse.FillColor3 = System.Drawing.Color.Empty;
            this.pnlFactoryAndWarehouse.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlFactoryAndWarehouse.Location = new System.Drawing.Point(0, 143);
            this.pnlFactoryAndWarehouse.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlFactoryAndWarehouse.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlFactoryAndWarehouse.MouseWheelEnabled = true;
            this.pnlFactoryAndWarehouse.Name = "pnlFactoryAndWarehouse";
            this.pnlFactoryAndWarehouse.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlFactoryAndWarehouse.SeparatorWidth = 1;
            this.pnlFactoryAndWarehouse.ShowHSeparator = false;
            this.pnlFactoryAndWarehouse.ShowVSeparator = false;
            this.pnlFactoryAndWarehouse.Size = new System.Drawing.Size(600, 65);
            this.pnlFactoryAndWarehouse.TabIndex = 24;
            this.pnlFactoryAndWarehouse.UseCurvatureLeftBottom = true;
            this.pnlFactoryAndWarehouse.UseCurvatureLeftTop = true;
            this.pnlFactoryAndWarehouse.UseCurvatureRightBottom = true;
            this.pnlFactoryAndWarehouse.UseCurvatureRightTop = true;
            this.pnlFactoryAndWarehouse.UseCuttingLeftBottom = true;
            this.pnlFactoryAndWarehouse.UseCuttingLeftTop = true;
            this.pnlFactoryAndWarehouse.UseCuttingRightBottom = true;
            this.pnlFactoryAndWarehouse.UseCuttingRightTop = true;
            // 
            // pnlWarehouses
            // 
            this.pnlWarehouses.Controls.Add(this.panel5);
            this.pnlWarehouses.Controls.Add(this.pnlWarehouseCode);
            this.pnlWarehouses.Controls.Add(this.panel7);
            this.pnlWarehouses.Controls.Add(this.pnlWarehouseName);
            this.pnlWarehouses.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWarehouses.Header.FontSize = 0F;
            this.pnlWarehouses.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlWarehouses.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlWarehouses.Header.Text = "";
            this.pnlWarehouses.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWarehouses.Header.Visible = false;
            this.pnlWarehouses.Header.Width = 150;
            this.pnlWarehouses.Location = new System.Drawing.Point(0, 35);
            this.pnlWarehouses.Name = "pnlWarehouses";
            this.pnlWarehouses.Size = new System.Drawing.Size(600, 30);
            this.pnlWarehouses.TabIndex = 13;
            this.pnlWarehouses.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWarehouses.UnderlineVisible = false;
            // 
            // panel5
            // 
            this.pnlWarehouses.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel5.Location = new System.Drawing.Point(595, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(5, 30);
            this.panel5.TabIndex = 5;
            this.pnlWarehouses.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlWarehouseCode
            // 
            this.pnlWarehouseCode.Controls.Add(this.panel1);
            this.pnlWarehouseCode.Controls.Add(this.tbxWarehouseCode);
            this.pnlWarehouseCode.Controls.Add(this.labelEx10);
            this.pnlWarehouseCode.Header.FontSize = 0F;
            this.pnlWarehouseCode.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlWarehouseCode.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlWarehouseCode.Header.Text = "";
            this.pnlWarehouseCode.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWarehouseCode.Header.Visible = false;
            this.pnlWarehouseCode.Header.Width = 150;
            this.pnlWarehouses.SetHorizontalDock(this.pnlWarehouseCode, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlWarehouseCode.Location = new System.Drawing.Point(305, 0);
            this.pnlWarehouseCode.Name = "pnlWarehouseCode";
            this.pnlWarehouseCode.Size = new System.Drawing.Size(290, 30);
            this.pnlWarehouseCode.TabIndex = 0;
            this.pnlWarehouseCode.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWarehouseCode.UnderlineVisible = false;
            this.pnlWarehouses.SetVerticalDock(this.pnlWarehouseCode, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel1
            // 
            this.pnlWarehouseCode.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel1.Location = new System.Drawing.Point(287, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(3, 30);
            this.panel1.TabIndex = 5;
            this.pnlWarehouseCode.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // tbxWarehouseCode
            // 
            this.pnlWarehouseCode.SetHorizontalDock(this.tbxWarehouseCode, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tbxWarehouseCode.Location = new System.Drawing.Point(110, 6);
            this.tbxWarehouseCode.Name = "tbxWarehouseCode";
            this.tbxWarehouseCode.Size = new System.Drawing.Size(177, 19);
            this.tbxWarehouseCode.TabIndex = 4;
            this.pnlWarehouseCode.SetVerticalDock(this.tbxWarehouseCode, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.tbxWarehouseCode.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // labelEx10
            // 
            this.labelEx10.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx10.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx10.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlWarehouseCode.SetHorizontalDock(this.labelEx10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx10.Location = new System.Drawing.Point(0, 0);
            this.labelEx10.Name = "labelEx10";
            this.labelEx10.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx10.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx10.Size = new System.Drawing.Size(110, 30);
            this.labelEx10.TabIndex = 0;
            this.labelEx10.Text = "||保管場所コード||";
            this.labelEx10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWarehouseCode.SetVerticalDock(this.labelEx10, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx10.WordWrap = false;
            // 
            // panel7
            // 
            this.pnlWarehouses.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel7.Location = new System.Drawing.Point(290, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(15, 30);
            this.panel7.TabIndex = 4;
            this.pnlWarehouses.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlWarehouseName
            // 
            this.pnlWarehouseName.Controls.Add(this.panel14);
            this.pnlWarehouseName.Controls.Add(this.tbxWarehouseName);
            this.pnlWarehouseName.Controls.Add(this.labelEx1);
            this.pnlWarehouseName.Header.FontSize = 0F;
            this.pnlWarehouseName.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlWarehouseName.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlWarehouseName.Header.Text = "";
            this.pnlWarehouseName.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWarehouseName.Header.Visible = false;
            this.pnlWarehouseName.Header.Width = 150;
            this.pnlWarehouses.SetHorizontalDock(this.pnlWarehouseName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlWarehouseName.Location = new System.Drawing.Point(0, 0);
            this.pnlWarehouseName.Name = "pnlWarehouseName";
            this.pnlWarehouseName.Size = new System.Drawing.Size(290, 30);
            this.pnlWarehouseName.TabIndex = 5;
            this.pnlWarehouseName.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWarehouseName.UnderlineVisible = false;
            this.pnlWarehouses.SetVerticalDock(this.pnlWarehouseName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel14
            // 
            this.pnlWarehouseName.SetHorizontalDock(this.panel14, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel14.Location = new System.Drawing.Point(287, 0);
            this.panel14.Name = "panel14";
            this.panel14.Size = new System.Drawing.Size(3, 30);
            this.panel14.TabIndex = 6;
            this.pnlWarehouseName.SetVerticalDock(this.panel14, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // tbxWarehouseName
            // 
            this.pnlWarehouseName.SetHorizontalDock(this.tbxWarehouseName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tbxWarehouseName.Location = new System.Drawing.Point(110, 6);
            this.tbxWarehouseName.Name = "tbxWarehouseName";
            this.tbxWarehouseName.Size = new System.Drawing.Size(177, 19);
            this.tbxWarehouseName.TabIndex = 4;
            this.pnlWarehouseName.SetVerticalDock(this.tbxWarehouseName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.tbxWarehouseName.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // labelEx1
            // 
            this.labelEx1.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx1.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlWarehouseName.SetHorizontalDock(this.labelEx1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx1.Location = new System.Drawing.Point(0, 0);
            this.labelEx1.Name = "labelEx1";
            this.labelEx1.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx1.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx1.Size = new System.Drawing.Size(110, 30);
            this.labelEx1.TabIndex = 0;
            this.labelEx1.Text = "||保管場所名||";
            this.labelEx1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWarehouseName.SetVerticalDock(this.labelEx1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx1.WordWrap = false;
            // 
            // pnlFactories
            // 
            this.pnlFactories.Controls.Add(this.panel8);
            this.pnlFactories.Controls.Add(this.pnlFactory);
            this.pnlFactories.Controls.Add(this.panel10);
            this.pnlFactories.Controls.Add(this.linerPanel11);
            this.pnlFactories.Controls.Add(this.panel9);
            this.pnlFactories.Controls.Add(this.linerPanel12);
            this.pnlFactories.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlFactories.Header.FontSize = 0F;
            this.pnlFactories.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlFactories.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlFactories.Header.Text = "";
            this.pnlFactories.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlFactories.Header.Visible = false;
            this.pnlFactories.Header.Width = 150;
            this.pnlFactories.Location = new System.Drawing.Point(0, 5);
            this.pnlFactories.Name = "pnlFactories";
            this.pnlFactories.Size = new System.Drawing.Size(600, 30);
            this.pnlFactories.TabIndex = 13;
            this.pnlFactories.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlFactories.UnderlineVisible = false;
            // 
            // panel8
            // 
            this.pnlFactories.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel8.Location = new System.Drawing.Point(595, 0);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(5, 30);
            this.panel8.TabIndex = 4;
            this.pnlFactories.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlFactory
            // 
            this.pnlFactory.Controls.Add(this.lblFactory);
            this.pnlFactory.Controls.Add(this.panel22);
            this.pnlFactory.Controls.Add(this.cbxFactories);
            this.pnlFactory.Controls.Add(this.labelEx21);
            this.pnlFactory.Header.FontSize = 0F;
            this.pnlFactory.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlFactory.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlFactory.Header.Text = "";
            this.pnlFactory.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlFactory.Header.Visible = false;
            this.pnlFactory.Header.Width = 150;
            this.pnlFactories.SetHorizontalDock(this.pnlFactory, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlFactory.Location = new System.Drawing.Point(360, 0);
            this.pnlFactory.Name = "pnlFactory";
            this.pnlFactory.Size = new System.Drawing.Size(235, 30);
            this.pnlFactory.TabIndex = 9;
            this.pnlFactory.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlFactory.UnderlineVisible = false;
            this.pnlFactories.SetVerticalDock(this.pnlFactory, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblFactory
            // 
            this.lblFactory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblFactory.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblFactory.ForeColor2 = System.Drawing.Color.Empty;
            this.lblFactory.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlFactory.SetHorizontalDock(this.lblFactory, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblFactory.Location = new System.Drawing.Point(151, 0);
            this.lblFactory.Name = "lblFactory";
            this.lblFactory.ShadowColor = System.Drawing.Color.Empty;
            this.lblFactory.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblFactory.Size = new System.Drawing.Size(81, 30);
            this.lblFactory.TabIndex = 2;
            this.lblFactory.Text = "***";
            this.lblFactory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlFactory.SetVerticalDock(this.lblFactory, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.lblFactory.WordWrap = false;
            // 
            // panel22
            // 
            this.pnlFactory.SetHorizontalDock(this.panel22, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel22.Location = new System.Drawing.Point(232, 0);
            this.panel22.Name = "panel22";
            this.panel22.Size = new System.Drawing.Size(3, 30);
            this.panel22.TabIndex = 6;
            this.pnlFactory.SetVerticalDock(this.panel22, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cbxFactories
            // 
            this.cbxFactories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cbxFactories.FormattingEnabled = true;
            this.pnlFactory.SetHorizontalDock(this.cbxFactories, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.cbxFactories.Location = new System.Drawing.Point(70, 5);
            this.cbxFactories.Name = "cbxFactories";
            this.cbxFactories.Size = new System.Drawing.Size(81, 20);
            this.cbxFactories.TabIndex = 1;
            this.pnlFactory.SetVerticalDock(this.cbxFactories, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cbxFactories.SelectedIndexChanged += new System.EventHandler(this.ctrl_Change);
            this.cbxFactories.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // labelEx21
            // 
            this.labelEx21.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx21.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx21.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlFactory.SetHorizontalDock(this.labelEx21, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx21.Location = new System.Drawing.Point(0, 0);
            this.labelEx21.Name = "labelEx21";
            this.labelEx21.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx21.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx21.Size = new System.Drawing.Size(70, 30);
            this.labelEx21.TabIndex = 0;
            this.labelEx21.Text = "||工場名||";
            this.labelEx21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlFactory.SetVerticalDock(this.labelEx21, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx21.WordWrap = false;
            // 
            // panel10
            // 
            this.pnlFactories.SetHorizontalDock(this.panel10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel10.Location = new System.Drawing.Point(350, 0);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(10, 30);
            this.panel10.TabIndex = 7;
            this.pnlFactories.SetVerticalDock(this.panel10, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel11
            // 
            this.linerPanel11.Controls.Add(this.lblCompany);
            this.linerPanel11.Controls.Add(this.labelEx17);
            this.linerPanel11.Header.FontSize = 0F;
            this.linerPanel11.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel11.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel11.Header.Text = "";
            this.linerPanel11.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel11.Header.Visible = false;
            this.linerPanel11.Header.Width = 150;
            this.pnlFactories.SetHorizontalDock(this.linerPanel11, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanel11.Location = new System.Drawing.Point(180, 0);
            this.linerPanel11.Name = "linerPanel11";
            this.linerPanel11.Size = new System.Drawing.Size(170, 30);
            this.linerPanel11.TabIndex = 8;
            this.linerPanel11.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel11.UnderlineVisible = false;
            this.pnlFactories.SetVerticalDock(this.linerPanel11, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblCompany
            // 
            this.lblCompany.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblCompany.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblCompany.ForeColor2 = System.Drawing.Color.Empty;
            this.lblCompany.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.linerPanel11.SetHorizontalDock(this.lblCompany, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblCompany.Location = new System.Drawing.Point(70, 0);
            this.lblCompany.Name = "lblCompany";
            this.lblCompany.ShadowColor = System.Drawing.Color.Empty;
            this.lblCompany.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblCompany.Size = new System.Drawing.Size(100, 30);
            this.lblCompany.TabIndex = 1;
            this.lblCompany.Text = "***";
            this.lblCompany.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel11.SetVerticalDock(this.lblCompany, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.lblCompany.WordWrap = false;
            // 
            // labelEx17
            // 
            this.labelEx17.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx17.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx17.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.linerPanel11.SetHorizontalDock(this.labelEx17, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx17.Location = new System.Drawing.Point(0, 0);
            this.labelEx17.Name = "labelEx17";
            this.labelEx17.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx17.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx17.Size = new System.Drawing.Size(70, 30);
            this.labelEx17.TabIndex = 0;
            this.labelEx17.Text = "||社名||";
            this.labelEx17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel11.SetVerticalDock(this.labelEx17, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx17.WordWrap = false;
            // 
            // panel9
            // 
            this.pnlFactories.SetHorizontalDock(this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel9.Location = new System.Drawing.Point(170, 0);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(10, 30);
            this.panel9.TabIndex = 6;
            this.pnlFactories.SetVerticalDock(this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel12
            // 
            this.linerPanel12.Controls.Add(this.lblCountry);
            this.linerPanel12.Controls.Add(this.labelEx22);
            this.linerPanel12.Header.FontSize = 0F;
            this.linerPanel12.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel12.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel12.Header.Text = "";
            this.linerPanel12.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.Header.Visible = false;
            this.linerPanel12.Header.Width = 150;
            this.pnlFactories.SetHorizontalDock(this.linerPanel12, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanel12.Location = new System.Drawing.Point(0, 0);
            this.linerPanel12.Name = "linerPanel12";
            this.linerPanel12.Size = new System.Drawing.Size(170, 30);
            this.linerPanel12.TabIndex = 7;
            this.linerPanel12.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel12.UnderlineVisible = false;
            this.pnlFactories.SetVerticalDock(this.linerPanel12, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblCountry
            // 
            this.lblCountry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblCountry.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblCountry.ForeColor2 = System.Drawing.Color.Empty;
            this.lblCountry.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.linerPanel12.SetHorizontalDock(this.lblCountry, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblCountry.Location = new System.Drawing.Point(70, 0);
            this.lblCountry.Name = "lblCountry";
            this.lblCountry.ShadowColor = System.Drawing.Color.Empty;
            this.lblCountry.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblCountry.Size = new System.Drawing.Size(100, 30);
            this.lblCountry.TabIndex = 0;
            this.lblCountry.Text = "***";
            this.lblCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.SetVerticalDock(this.lblCountry, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.lblCountry.WordWrap = false;
            // 
            // labelEx22
            // 
            this.labelEx22.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx22.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx22.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.linerPanel12.SetHorizontalDock(this.labelEx22, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx22.Location = new System.Drawing.Point(0, 0);
            this.labelEx22.Name = "labelEx22";
            this.labelEx22.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx22.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx22.Size = new System.Drawing.Size(70, 30);
            this.labelEx22.TabIndex = 2;
            this.labelEx22.Text = "||国名||";
            this.labelEx22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.SetVerticalDock(this.labelEx22, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx22.WordWrap = false;
            // 
            // panelEx9
            // 
            this.panelEx9.AutoScrollControlIntoView = true;
            this.panelEx9.BackColor = System.Drawing.Color.Transparent;
            this.panelEx9.BorderColor = System.Drawing.Color.Black;
            this.panelEx9.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx9.BorderWidth = 0;
            this.panelEx9.Curvature = ((byte)(0));
            this.panelEx9.Cutting = ((byte)(0));
            this.panelEx9.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx9.FillColor = System.Drawing.Color.Transparent;
            this.panelEx9.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx9.FillColor2Position = 0.5F;
            this.panelEx9.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx9.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx9.Location = new System.Drawing.Point(0, 0);
            this.panelEx9.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx9.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx9.MouseWheelEnabled = true;
            this.panelEx9.Name = "panelEx9";
            this.panelEx9.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx9.SeparatorWidth = 1;
            this.panelEx9.ShowHSeparator = true;
            this.panelEx9.ShowVSeparator = false;
            this.panelEx9.Size = new System.Drawing.Size(600, 5);
            this.panelEx9.TabIndex = 12;
            this.panelEx9.UseCurvatureLeftBottom = true;
            this.panelEx9.UseCurvatureLeftTop = true;
            this.panelEx9.UseCurvatureRightBottom = true;
            this.panelEx9.UseCurvatureRightTop = true;
            this.panelEx9.UseCuttingLeftBottom = true;
            this.panelEx9.UseCuttingLeftTop = true;
            this.panelEx9.UseCuttingRightBottom = true;
            this.panelEx9.UseCuttingRightTop = true;
            // 
            // panelEx4
            // 
            this.panelEx4.AutoScrollControlIntoView = true;
            this.panelEx4.AutoSize = true;
            this.panelEx4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panelEx4.BackColor = System.Drawing.Color.Transparent;
            this.panelEx4.BorderColor = System.Drawing.Color.Black;
            this.panelEx4.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx4.BorderWidth = 0;
            this.panelEx4.Controls.Add(this.pnlSupplierMailAddressRoot);
            this.panelEx4.Controls.Add(this.linerPanel15);
            this.panelEx4.Controls.Add(this.panelEx11);
            this.panelEx4.Curvature = ((byte)(0));
            this.panelEx4.Cutting = ((byte)(0));
            this.panelEx4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx4.FillColor = System.Drawing.Color.Transparent;
            this.panelEx4.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx4.FillColor2Position = 0.5F;
            this.panelEx4.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx4.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx4.Location = new System.Drawing.Point(0, 243);
            this.panelEx4.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx4.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx4.MouseWheelEnabled = true;
            this.panelEx4.Name = "panelEx4";
            this.panelEx4.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx4.SeparatorWidth = 1;
            this.panelEx4.ShowHSeparator = false;
            this.panelEx4.ShowVSeparator = false;
            this.panelEx4.Size = new System.Drawing.Size(600, 65);
            this.panelEx4.TabIndex = 25;
            this.panelEx4.UseCurvatureLeftBottom = true;
            this.panelEx4.UseCurvatureLeftTop = true;
            this.panelEx4.UseCurvatureRightBottom = true;
            this.panelEx4.UseCurvatureRightTop = true;
            this.panelEx4.UseCuttingLeftBottom = true;
            this.panelEx4.UseCuttingLeftTop = true;
            this.panelEx4.UseCuttingRightBottom = true;
            this.panelEx4.UseCuttingRightTop = true;
            // 
            // pnlSupplierMailAddressRoot
            // 
            this.pnlSupplierMailAddressRoot.Controls.Add(this.panel12);
            this.pnlSupplierMailAddressRoot.Controls.Add(this.labelEx27);
            this.pnlSupplierMailAddressRoot.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSupplierMailAddressRoot.Header.FontSize = 0F;
            this.pnlSupplierMailAddressRoot.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlSupplierMailAddressRoot.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlSupplierMailAddressRoot.Header.Text = "";
            this.pnlSupplierMailAddressRoot.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlSupplierMailAddressRoot.Header.Visible = false;
            this.pnlSupplierMailAddressRoot.Header.Width = 150;
            this.pnlSupplierMailAddressRoot.Location = new System.Drawing.Point(0, 35);
            this.pnlSupplierMailAddressRoot.Name = "pnlSupplierMailAddressRoot";
            this.pnlSupplierMailAddressRoot.Size = new System.Drawing.Size(600, 30);
            this.pnlSupplierMailAddressRoot.TabIndex = 14;
            this.pnlSupplierMailAddressRoot.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlSupplierMailAddressRoot.UnderlineVisible = false;
            // 
            // panel12
            // 
            this.panel12.Controls.Add(this.pnlSupplierMailAddress);
            this.panel12.Controls.Add(this.lblSupplierMailAddress);
            this.pnlSupplierMailAddressRoot.SetHorizontalDock(this.panel12, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel12.Location = new System.Drawing.Point(110, 0);
            this.panel12.Name = "panel12";
            this.panel12.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.panel12.Size = new System.Drawing.Size(490, 30);
            this.panel12.TabIndex = 0;
            this.pnlSupplierMailAddressRoot.SetVerticalDock(this.panel12, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlSupplierMailAddress
            // 
            this.pnlSupplierMailAddress.Controls.Add(this.linerPanel21);
            this.pnlSupplierMailAddress.Controls.Add(this.tbxSupplierAddressDomain);
            this.pnlSupplierMailAddress.Controls.Add(this.labelEx24);
            this.pnlSupplierMailAddress.Controls.Add(this.tbxSupplierAddressBody);
            this.pnlSupplierMailAddress.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlSupplierMailAddress.Header.FontSize = 0F;
            this.pnlSupplierMailAddress.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlSupplierMailAddress.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlSupplierMailAddress.Header.Text = "";
            this.pnlSupplierMailAddress.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlSupplierMailAddress.Header.Visible = false;
            this.pnlSupplierMailAddress.Header.Width = 150;
            this.pnlSupplierMailAddress.Location = new System.Drawing.Point(0, 0);
            this.pnlSupplierMailAddress.Name = "pnlSupplierMailAddress";
            this.pnlSupplierMailAddress.Size = new System.Drawing.Size(485, 30);
            this.pnlSupplierMailAddress.TabIndex = 2;
            this.pnlSupplierMailAddress.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlSupplierMailAddress.UnderlineVisible = false;
            // 
            // linerPanel21
            // 
            this.linerPanel21.Header.FontSize = 0F;
            this.linerPanel21.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel21.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel21.Header.Text = "";
            this.linerPanel21.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel21.Header.Visible = false;
            this.linerPanel21.Header.Width = 150;
            this.pnlSupplierMailAddress.SetHorizontalDock(this.linerPanel21, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanel21.Location = new System.Drawing.Point(425, 0);
            this.linerPanel21.Name = "linerPanel21";
            this.linerPanel21.Size = new System.Drawing.Size(60, 30);
            this.linerPanel21.TabIndex = 3;
            this.linerPanel21.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel21.UnderlineVisible = false;
            this.pnlSupplierMailAddress.SetVerticalDock(this.linerPanel21, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // tbxSupplierAddressDomain
            // 
            this.pnlSupplierMailAddress.SetHorizontalDock(this.tbxSupplierAddressDomain, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tbxSupplierAddressDomain.Location = new System.Drawing.Point(220, 6);
            this.tbxSupplierAddressDomain.Name = "tbxSupplierAddressDomain";
            this.tbxSupplierAddressDomain.Size = new System.Drawing.Size(205, 19);
            this.tbxSupplierAddressDomain.TabIndex = 1;
            this.pnlSupplierMailAddress.SetVerticalDock(this.tbxSupplierAddressDomain, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.tbxSupplierAddressDomain.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // labelEx24
            // 
            this.labelEx24.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx24.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlSupplierMailAddress.SetHorizontalDock(this.labelEx24, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx24.Location = new System.Drawing.Point(205, 0);
            this.labelEx24.Name = "labelEx24";
            this.labelEx24.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx24.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx24.Size = new System.Drawing.Size(15, 30);
            this.labelEx24.TabIndex = 2;
            this.labelEx24.Text = "@";
            this.labelEx24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.pnlSupplierMailAddress.SetVerticalDock(this.labelEx24, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx24.WordWrap = true;
            // 
            // tbxSupplierAddressBody
            // 
            this.pnlSupplierMailAddress.SetHorizontalDock(this.tbxSupplierAddressBody, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tbxSupplierAddressBody.Location = new System.Drawing.Point(0, 6);
            this.tbxSupplierAddressBody.Name = "tbxSupplierAddressBody";
            this.tbxSupplierAddressBody.Size = new System.Drawing.Size(205, 19);
            this.tbxSupplierAddressBody.TabIndex = 0;
            this.pnlSupplierMailAddress.SetVerticalDock(this.tbxSupplierAddressBody, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.tbxSupplierAddressBody.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // lblSupplierMailAddress
            // 
            this.lblSupplierMailAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblSupplierMailAddress.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblSupplierMailAddress.ForeColor2 = System.Drawing.Color.Empty;
            this.lblSupplierMailAddress.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblSupplierMailAddress.Location = new System.Drawing.Point(0, 0);
            this.lblSupplierMailAddress.Name = "lblSupplierMailAddress";
            this.lblSupplierMailAddress.ShadowColor = System.Drawing.Color.Empty;
            this.lblSupplierMailAddress.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblSupplierMailAddress.Size = new System.Drawing.Size(485, 30);
            this.lblSupplierMailAddress.TabIndex = 3;
            this.lblSupplierMailAddress.Text = "***";
            this.lblSupplierMailAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblSupplierMailAddress.WordWrap = true;
            // 
            // labelEx27
            // 
            this.labelEx27.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx27.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx27.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlSupplierMailAddressRoot.SetHorizontalDock(this.labelEx27, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx27.Location = new System.Drawing.Point(0, 0);
            this.labelEx27.Name = "labelEx27";
            this.labelEx27.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx27.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx27.Size = new System.Drawing.Size(110, 30);
            this.labelEx27.TabIndex = 0;
            this.labelEx27.Text = "||発注先e-mail||";
            this.labelEx27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlSupplierMailAddressRoot.SetVerticalDock(this.labelEx27, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx27.WordWrap = false;
            // 
            // linerPanel15
            // 
            this.linerPanel15.Controls.Add(this.panel3);
            this.linerPanel15.Controls.Add(this.pnlSupplierTell);
            this.linerPanel15.Controls.Add(this.panel11);
            this.linerPanel15.Controls.Add(this.pnlSupplierName);
            this.linerPanel15.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel15.Header.FontSize = 0F;
            this.linerPanel15.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel15.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel15.Header.Text = "";
            this.linerPanel15.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel15.Header.Visible = false;
            this.linerPanel15.Header.Width = 150;
            this.linerPanel15.Location = new System.Drawing.Point(0, 5);
            this.linerPanel15.Name = "linerPanel15";
            this.linerPanel15.Size = new System.Drawing.Size(600, 30);
            this.linerPanel15.TabIndex = 13;
            this.linerPanel15.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel15.UnderlineVisible = false;
            // 
            // panel3
            // 
            this.linerPanel15.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel3.Location = new System.Drawing.Point(595, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(5, 30);
            this.panel3.TabIndex = 5;
            this.linerPanel15.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlSupplierTell
            // 
            this.pnlSupplierTell.Controls.Add(this.panel16);
            this.pnlSupplierTell.Controls.Add(this.tbxSupplierTell);
            this.pnlSupplierTell.Controls.Add(this.labelEx7);
            this.pnlSupplierTell.Header.FontSize = 0F;
            this.pnlSupplierTell.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlSupplierTell.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlSupplierTell.Header.Text = "";
            this.pnlSupplierTell.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlSupplierTell.Header.Visible = false;
            this.pnlSupplierTell.Header.Width = 150;
            this.linerPanel15.SetHorizontalDock(this.pnlSupplierTell, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlSupplierTell.Location = new System.Drawing.Point(355, 0);
            this.pnlSupplierTell.Name = "pnlSupplierTell";
            this.pnlSupplierTell.Size = new System.Drawing.Size(240, 30);
            this.pnlSupplierTell.TabIndex = 0;
            this.pnlSupplierTell.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlSupplierTell.UnderlineVisible = false;
            this.linerPanel15.SetVerticalDock(this.pnlSupplierTell, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel16
            // 
            this.pnlSupplierTell.SetHorizontalDock(this.panel16, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel16.Location = new System.Drawing.Point(237, 0);
            this.panel16.Name = "panel16";
            this.panel16.Size = new System.Drawing.Size(3, 30);
            this.panel16.TabIndex = 6;
            this.pnlSupplierTell.SetVerticalDock(this.panel16, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // tbxSupplierTell
            // 
            this.pnlSupplierTell.SetHorizontalDock(this.tbxSupplierTell, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tbxSupplierTell.Location = new System.Drawing.Point(110, 6);
            this.tbxSupplierTell.Name = "tbxSupplierTell";
            this.tbxSupplierTell.Size = new System.Drawing.Size(127, 19);
            this.tbxSupplierTell.TabIndex = 4;
            this.tbxSupplierTell.Text = "***-****-****";
            this.pnlSupplierTell.SetVerticalDock(this.tbxSupplierTell, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.tbxSupplierTell.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // labelEx7
            // 
            this.labelEx7.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx7.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx7.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlSupplierTell.SetHorizontalDock(this.labelEx7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx7.Location = new System.Drawing.Point(0, 0);
            this.labelEx7.Name = "labelEx7";
            this.labelEx7.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx7.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx7.Size = new System.Drawing.Size(110, 30);
            this.labelEx7.TabIndex = 0;
            this.labelEx7.Text = "||発注先TELL||";
            this.labelEx7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlSupplierTell.SetVerticalDock(this.labelEx7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx7.WordWrap = false;
            // 
            // panel11
            // 
            this.linerPanel15.SetHorizontalDock(this.panel11, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel11.Location = new System.Drawing.Point(340, 0);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(15, 30);
            this.panel11.TabIndex = 4;
            this.linerPanel15.SetVerticalDock(this.panel11, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlSupplierName
            // 
            this.pnlSupplierName.Controls.Add(this.panel15);
            this.pnlSupplierName.Controls.Add(this.tbxSupplierName);
            this.pnlSupplierName.Controls.Add(this.labelEx14);
            this.pnlSupplierName.Header.FontSize = 0F;
            this.pnlSupplierName.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlSupplierName.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlSupplierName.Header.Text = "";
            this.pnlSupplierName.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlSupplierName.Header.Visible = false;
            this.pnlSupplierName.Header.Width = 150;
            this.linerPanel15.SetHorizontalDock(this.pnlSupplierName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlSupplierName.Location = new System.Drawing.Point(0, 0);
            this.pnlSupplierName.Name = "pnlSupplierName";
            this.pnlSupplierName.Size = new System.Drawing.Size(340, 30);
            this.pnlSupplierName.TabIndex = 5;
            this.pnlSupplierName.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlSupplierName.UnderlineVisible = false;
            this.linerPanel15.SetVerticalDock(this.pnlSupplierName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel15
            // 
            this.pnlSupplierName.SetHorizontalDock(this.panel15, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel15.Location = new System.Drawing.Point(337, 0);
            this.panel15.Name = "panel15";
            this.panel15.Size = new System.Drawing.Size(3, 30);
            this.panel15.TabIndex = 6;
            this.pnlSupplierName.SetVerticalDock(this.panel15, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // tbxSupplierName
            // 
            this.pnlSupplierName.SetHorizontalDock(this.tbxSupplierName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tbxSupplierName.Location = new System.Drawing.Point(110, 6);
            this.tbxSupplierName.Name = "tbxSupplierName";
            this.tbxSupplierName.Size = new System.Drawing.Size(227, 19);
            this.tbxSupplierName.TabIndex = 4;
            this.pnlSupplierName.SetVerticalDock(this.tbxSupplierName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.tbxSupplierName.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // labelEx14
            // 
            this.labelEx14.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx14.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx14.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlSupplierName.SetHorizontalDock(this.labelEx14, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.labelEx14.Location = new System.Drawing.Point(0, 0);
            this.labelEx14.Name = "labelEx14";
            this.labelEx14.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx14.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx14.Size = new System.Drawing.Size(110, 30);
            this.labelEx14.TabIndex = 0;
            this.labelEx14.Text = "||発注先社名||";
            this.labelEx14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlSupplierName.SetVerticalDock(this.labelEx14, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelEx14.WordWrap = false;
            // 
            // panelEx11
            // 
            this.panelEx11.AutoScrollControlIntoView = true;
            this.panelEx11.BackColor = System.Drawing.Color.Transparent;
            this.panelEx11.BorderColor = System.Drawing.Color.Black;
            this.panelEx11.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx11.BorderWidth = 0;
            this.panelEx11.Curvature = ((byte)(0));
            this.panelEx11.Cutting = ((byte)(0));
            this.panelEx11.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx11.FillColor = System.Drawing.Color.Transparent;
            this.panelEx11.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx11.FillColor2Position = 0.5F;
            this.panelEx11.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx11.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx11.Location = new System.Drawing.Point(0, 0);
            this.panelEx11.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx11.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx11.MouseWheelEnabled = true;
            this.panelEx11.Name = "panelEx11";
            this.panelEx11.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx11.SeparatorWidth = 1;
            this.panelEx11.ShowHSeparator = true;
            this.panelEx11.ShowVSeparator = false;
            this.panelEx11.Size = new System.Drawing.Size(600, 5);
            this.panelEx11.TabIndex = 12;
            this.panelEx11.UseCurvatureLeftBottom = true;
            this.panelEx11.UseCurvatureLeftTop = true;
            this.panelEx11.UseCurvatureRightBottom = true;
            this.panelEx11.UseCurvatureRightTop = true;
            this.panelEx11.UseCuttingLeftBottom = true;
            this.panelEx11.UseCuttingLeftTop = true;
            this.panelEx11.UseCuttingRightBottom = true;
            this.panelEx11.UseCuttingRightTop = true;
            // 
            // ExpendablePartsInfoCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSize = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.panelEx5);
            this.Controls.Add(this.panelEx4);
            this.Controls.Add(this.pnlManager);
            this.Controls.Add(this.pnlFactoryAndWarehouse);
            this.Controls.Add(this.pnlCostAndStock);
            this.Controls.Add(this.pnlSpecPdf);
            this.Controls.Add(this.pnlParts);
            this.MinimumSize = new System.Drawing.Size(600, 0);
            this.Name = "ExpendablePartsInfoCtrl";
            this.Size = new System.Drawing.Size(600, 343);
            this.Load += new System.EventHandler(this.ExpendablePartsInfoCtrl_Load);
            this.pnlBtnSelectMcs.ResumeLayout(false);
            this.linerPanel16.ResumeLayout(false);
            this.pnlParts.ResumeLayout(false);
            this.linerPanel10.ResumeLayout(false);
            this.pnlPartsNo.ResumeLayout(false);
            this.pnlPartsNo.PerformLayout();
            this.pnlPartsMaker.ResumeLayout(false);
            this.pnlPartsMaker.PerformLayout();
            this.pnlPartsName.ResumeLayout(false);
            this.pnlPartsName.PerformLayout();
            this.pnlPartsHeader.ResumeLayout(false);
            this.pnlStocks.ResumeLayout(false);
            this.linerPanel7.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pbxHintStockThreshold)).EndInit();
            this.pnlThreshold.ResumeLayout(false);
            this.pnlThreshold.PerformLayout();
            this.pnlStock.ResumeLayout(false);
            this.pnlStock.PerformLayout();
            this.pnlManager.ResumeLayout(false);
            this.pnlMailAddress.ResumeLayout(false);
            this.panel40.ResumeLayout(false);
            this.pnlManagerMailAddress.ResumeLayout(false);
            this.pnlManagerMailAddress.PerformLayout();
            this.pnlCostAndSymbol.ResumeLayout(false);
            this.pnlSymbol.ResumeLayout(false);
            this.pnlSymbol.PerformLayout();
            this.pnlCost.ResumeLayout(false);
            this.pnlCost.PerformLayout();
            this.pnlCostAndStock.ResumeLayout(false);
            this.pnlSpecPdf.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.pnlBtnsSpecPdf.ResumeLayout(false);
            this.linerPanel9.ResumeLayout(false);
            this.linerPanel9.PerformLayout();
            this.panelEx5.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.linerPanel6.ResumeLayout(false);
            this.pnlFactoryAndWarehouse.ResumeLayout(false);
            this.pnlWarehouses.ResumeLayout(false);
            this.pnlWarehouseCode.ResumeLayout(false);
            this.pnlWarehouseCode.PerformLayout();
            this.pnlWarehouseName.ResumeLayout(false);
            this.pnlWarehouseName.PerformLayout();
            this.pnlFactories.ResumeLayout(false);
            this.pnlFactory.ResumeLayout(false);
            this.linerPanel11.ResumeLayout(false);
            this.linerPanel12.ResumeLayout(false);
            this.panelEx4.ResumeLayout(false);
            this.pnlSupplierMailAddressRoot.ResumeLayout(false);
            this.panel12.ResumeLayout(false);
            this.pnlSupplierMailAddress.ResumeLayout(false);
            this.pnlSupplierMailAddress.PerformLayout();
            this.linerPanel15.ResumeLayout(false);
            this.pnlSupplierTell.ResumeLayout(false);
            this.pnlSupplierTell.PerformLayout();
            this.pnlSupplierName.ResumeLayout(false);
            this.pnlSupplierName.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
		#endregion

		private System.Windows.Forms.Panel pnlBtnSelectMcs;
		private Ralvero.Common.UI.LinerPanel linerPanel16;
		private EvlaTix.KMLib.Controls.KmButton btnSelectMcs;
		private Ralvero.Common.UI.PanelEx pnlParts;
		private Ralvero.Common.UI.LinerPanel linerPanel10;
		private System.Windows.Forms.Panel pnlPartsNo;
		private Ralvero.Common.UI.LabelEx labelEx6;
		private System.Windows.Forms.TextBox tbxPartsNo;
		private System.Windows.Forms.Panel pnlPartsMaker;
		private Ralvero.Common.UI.LabelEx labelEx8;
		private System.Windows.Forms.TextBox tbxPartsMaker;
		private System.Windows.Forms.Panel pnlPartsName;
		private Ralvero.Common.UI.LabelEx labelEx12;
		private System.Windows.Forms.TextBox tbxPartsName;
		private System.Windows.Forms.Panel pnlPartsHeader;
		private System.Windows.Forms.Panel panel6;
		private Ralvero.Common.UI.LabelEx labelEx15;
		private Ralvero.Common.UI.PanelEx panelEx2;
		private Ralvero.Common.UI.Editor editor;
		private Ralvero.Common.UI.LinerPanel pnlStocks;
		private System.Windows.Forms.Panel panel23;
		private Ralvero.Common.UI.LinerPanel linerPanel7;
		private EvlaTix.KMLib.Controls.KmPictureBox pbxHintStockThreshold;
		private Ralvero.Common.UI.LinerPanel pnlThreshold;
		private System.Windows.Forms.Panel panel21;
		private Ralvero.Common.UI.NumericBox nbxStockShotageThreshold;
		private Ralvero.Common.UI.LabelEx labelEx16;
		private System.Windows.Forms.Panel panel17;
		private Ralvero.Common.UI.LinerPanel pnlStock;
		private System.Windows.Forms.Panel panel20;
		private Ralvero.Common.UI.NumericBox nbxStock;
		private Ralvero.Common.UI.LabelEx labelEx3;
		private Ralvero.Common.UI.PanelEx pnlManager;
		private Ralvero.Common.UI.LinerPanel pnlMailAddress;
		private System.Windows.Forms.Panel panel40;
		private Ralvero.Common.UI.LinerPanel pnlManagerMailAddress;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private System.Windows.Forms.TextBox tbxManagerMailAddressDomain;
		private Ralvero.Common.UI.LabelEx labelEx19;
		private System.Windows.Forms.TextBox tbxManagerMailAddressBody;
		private Ralvero.Common.UI.LabelEx lblManagerMailAddress;
		private Ralvero.Common.UI.LabelEx labelEx26;
		private Ralvero.Common.UI.PanelEx panelEx10;
		private Ralvero.Common.UI.LinerPanel pnlCostAndSymbol;
		private System.Windows.Forms.Panel panel35;
		private Ralvero.Common.UI.LinerPanel pnlSymbol;
		private System.Windows.Forms.Panel panel19;
		private System.Windows.Forms.TextBox tbxCurrencySymbol;
		private Ralvero.Common.UI.LabelEx labelEx4;
		private System.Windows.Forms.Panel panel13;
		private Ralvero.Common.UI.LinerPanel pnlCost;
		private System.Windows.Forms.Panel panel18;
		private Ralvero.Common.UI.NumericBox nbxCost;
		private Ralvero.Common.UI.LabelEx labelEx5;
		private Ralvero.Common.UI.PanelEx pnlCostAndStock;
		private Ralvero.Common.UI.PanelEx panelEx7;
		private Ralvero.Common.UI.PanelEx pnlSpecPdf;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private System.Windows.Forms.Panel panel2;
		private Ralvero.Common.UI.LinerPanel linerPanel3;
		private Ralvero.Common.UI.LinerPanel pnlBtnsSpecPdf;
		private EvlaTix.KMLib.Controls.KmButton btnDeleteSpecPdf;
		private EvlaTix.KMLib.Controls.KmButton btnAddSpecPdf;
		private Ralvero.Common.UI.LinerPanel linerPanel9;
		private System.Windows.Forms.Label lblNoSpecPdf;
		private System.Windows.Forms.LinkLabel lblSpecPdf;
		private Ralvero.Common.UI.LabelEx labelEx9;
		private Ralvero.Common.UI.LabelEx labelEx11;
		private Ralvero.Common.UI.PanelEx panelEx3;
		private Ralvero.Common.UI.PanelEx panelEx5;
		private Ralvero.Common.UI.LinerPanel linerPanel5;
		private System.Windows.Forms.Panel panel4;
		private Ralvero.Common.UI.LinerPanel linerPanel6;
		private Ralvero.Common.UI.LabelEx lblMcs;
		private Ralvero.Common.UI.LabelEx labelEx20;
		private Ralvero.Common.UI.PanelEx panelEx6;
		private Ralvero.Common.UI.PanelEx pnlFactoryAndWarehouse;
		private Ralvero.Common.UI.LinerPanel pnlWarehouses;
		private System.Windows.Forms.Panel panel5;
		private Ralvero.Common.UI.LinerPanel pnlWarehouseCode;
		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.TextBox tbxWarehouseCode;
		private Ralvero.Common.UI.LabelEx labelEx10;
		private System.Windows.Forms.Panel panel7;
		private Ralvero.Common.UI.LinerPanel pnlWarehouseName;
		private System.Windows.Forms.Panel panel14;
		private System.Windows.Forms.TextBox tbxWarehouseName;
		private Ralvero.Common.UI.LabelEx labelEx1;
		private Ralvero.Common.UI.LinerPanel pnlFactories;
		private System.Windows.Forms.Panel panel8;
		private Ralvero.Common.UI.LinerPanel pnlFactory;
		private Ralvero.Common.UI.LabelEx lblFactory;
		private System.Windows.Forms.Panel panel22;
		private System.Windows.Forms.ComboBox cbxFactories;
		private Ralvero.Common.UI.LabelEx labelEx21;
		private System.Windows.Forms.Panel panel10;
		private Ralvero.Common.UI.LinerPanel linerPanel11;
		private Ralvero.Common.UI.LabelEx lblCompany;
		private Ralvero.Common.UI.LabelEx labelEx17;
		private System.Windows.Forms.Panel panel9;
		private Ralvero.Common.UI.LinerPanel linerPanel12;
		private Ralvero.Common.UI.LabelEx lblCountry;
		private Ralvero.Common.UI.LabelEx labelEx22;
		private Ralvero.Common.UI.PanelEx panelEx9;
		private Ralvero.Common.UI.PanelEx panelEx4;
		private Ralvero.Common.UI.LinerPanel pnlSupplierMailAddressRoot;
		private System.Windows.Forms.Panel panel12;
		private Ralvero.Common.UI.LinerPanel pnlSupplierMailAddress;
		private Ralvero.Common.UI.LinerPanel linerPanel21;
		private System.Windows.Forms.TextBox tbxSupplierAddressDomain;
		private Ralvero.Common.UI.LabelEx labelEx24;
		private System.Windows.Forms.TextBox tbxSupplierAddressBody;
		private Ralvero.Common.UI.LabelEx lblSupplierMailAddress;
		private Ralvero.Common.UI.LabelEx labelEx27;
		private Ralvero.Common.UI.LinerPanel linerPanel15;
		private System.Windows.Forms.Panel panel3;
		private Ralvero.Common.UI.LinerPanel pnlSupplierTell;
		private System.Windows.Forms.Panel panel16;
		private System.Windows.Forms.TextBox tbxSupplierTell;
		private Ralvero.Common.UI.LabelEx labelEx7;
		private System.Windows.Forms.Panel panel11;
		private Ralvero.Common.UI.LinerPanel pnlSupplierName;
		private System.Windows.Forms.Panel panel15;
		private System.Windows.Forms.TextBox tbxSupplierName;
		private Ralvero.Common.UI.LabelEx labelEx14;
		private Ralvero.Common.UI.PanelEx panelEx11;
		private System.Windows.Forms.ToolTip ttipHintStockThreshold;

	}
}
