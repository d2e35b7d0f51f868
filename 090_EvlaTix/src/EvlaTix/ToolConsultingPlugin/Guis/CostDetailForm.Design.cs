using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.ToolConsultingPlugin.Guis
{
    partial class CostDetailForm
    {
        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。コードを変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(CostDetailForm));
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlScroll = new Ralvero.Common.UI.PanelEx();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel49 = new System.Windows.Forms.Panel();
            this.pnlTargetCostArea = new System.Windows.Forms.Panel();
            this.panel34 = new System.Windows.Forms.Panel();
            this.panel35 = new System.Windows.Forms.Panel();
            this.pnlAnnualImproveAmount = new Ralvero.Common.UI.LinerPanel();
            this.label27 = new System.Windows.Forms.Label();
            this.panel36 = new System.Windows.Forms.Panel();
            this.lblAnnualImproveAmount = new System.Windows.Forms.Label();
            this.linerPanel25 = new Ralvero.Common.UI.LinerPanel();
            this.label29 = new System.Windows.Forms.Label();
            this.panel40 = new System.Windows.Forms.Panel();
            this.numNumberOfAnnualProcessing = new Ralvero.Common.UI.NumericBox();
            this.pnlTargetTotalCost = new Ralvero.Common.UI.LinerPanel();
            this.label28 = new System.Windows.Forms.Label();
            this.panel38 = new System.Windows.Forms.Panel();
            this.numTargetTotalCost = new Ralvero.Common.UI.NumericBox();
            this.panel39 = new System.Windows.Forms.Panel();
            this.caption9 = new Ralvero.Common.UI.Caption();
            this.pnlTotalCostArea = new System.Windows.Forms.Panel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.panel28 = new System.Windows.Forms.Panel();
            this.panel29 = new System.Windows.Forms.Panel();
            this.pnlRatioToTarget = new Ralvero.Common.UI.LinerPanel();
            this.label21 = new System.Windows.Forms.Label();
            this.panel30 = new System.Windows.Forms.Panel();
            this.lblRatioToTarget = new System.Windows.Forms.Label();
            this.pnlTotalCost = new Ralvero.Common.UI.LinerPanel();
            this.label22 = new System.Windows.Forms.Label();
            this.panel32 = new System.Windows.Forms.Panel();
            this.lblTotalCost = new System.Windows.Forms.Label();
            this.panel33 = new System.Windows.Forms.Panel();
            this.caption8 = new Ralvero.Common.UI.Caption();
            this.pnlCo2CostArea = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panel22 = new System.Windows.Forms.Panel();
            this.panel23 = new System.Windows.Forms.Panel();
            this.pnlCo2EmissionsCost = new Ralvero.Common.UI.LinerPanel();
            this.label19 = new System.Windows.Forms.Label();
            this.panel24 = new System.Windows.Forms.Panel();
            this.lblCo2EmissionsCost = new System.Windows.Forms.Label();
            this.linerPanel20 = new Ralvero.Common.UI.LinerPanel();
            this.label20 = new System.Windows.Forms.Label();
            this.panel26 = new System.Windows.Forms.Panel();
            this.lblCo2Emissions = new System.Windows.Forms.Label();
            this.panel27 = new System.Windows.Forms.Panel();
            this.caption7 = new Ralvero.Common.UI.Caption();
            this.pnlPowerCostArea = new System.Windows.Forms.Panel();
            this.panel13 = new System.Windows.Forms.Panel();
            this.panel6 = new System.Windows.Forms.Panel();
            this.panel8 = new System.Windows.Forms.Panel();
            this.pnlPowerCost = new Ralvero.Common.UI.LinerPanel();
            this.label25 = new System.Windows.Forms.Label();
            this.panel10 = new System.Windows.Forms.Panel();
            this.lblPowerCost = new System.Windows.Forms.Label();
            this.linerPanel16 = new Ralvero.Common.UI.LinerPanel();
            this.btnSetPower = new EvlaTix.KMLib.Controls.KmButton();
            this.label24 = new System.Windows.Forms.Label();
            this.panel9 = new System.Windows.Forms.Panel();
            this.numPowerConsumption = new Ralvero.Common.UI.NumericBox();
            this.panel7 = new System.Windows.Forms.Panel();
            this.caption5 = new Ralvero.Common.UI.Caption();
            this.pnlMachineCostArea = new System.Windows.Forms.Panel();
            this.panel19 = new System.Windows.Forms.Panel();
            this.panel16 = new System.Windows.Forms.Panel();
            this.panel17 = new System.Windows.Forms.Panel();
            this.pnlMachineCost = new Ralvero.Common.UI.LinerPanel();
            this.label17 = new System.Windows.Forms.Label();
            this.panel18 = new System.Windows.Forms.Panel();
            this.lblMachineCost = new System.Windows.Forms.Label();
            this.linerPanel14 = new Ralvero.Common.UI.LinerPanel();
            this.btnSetProcessTime = new EvlaTix.KMLib.Controls.KmButton();
            this.label18 = new System.Windows.Forms.Label();
            this.panel20 = new System.Windows.Forms.Panel();
            this.numMachineProcessTime = new Ralvero.Common.UI.NumericBox();
            this.panel21 = new System.Windows.Forms.Panel();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.pnlHumanCostArea = new System.Windows.Forms.Panel();
            this.panel25 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.panel11 = new System.Windows.Forms.Panel();
            this.pnlHumanWorkCost = new Ralvero.Common.UI.LinerPanel();
            this.label23 = new System.Windows.Forms.Label();
            this.panel12 = new System.Windows.Forms.Panel();
            this.lblHumanWorkCost = new System.Windows.Forms.Label();
            this.linerPanel18 = new Ralvero.Common.UI.LinerPanel();
            this.label26 = new System.Windows.Forms.Label();
            this.panel14 = new System.Windows.Forms.Panel();
            this.numHumanWorkTime = new Ralvero.Common.UI.NumericBox();
            this.panel15 = new System.Windows.Forms.Panel();
            this.caption6 = new Ralvero.Common.UI.Caption();
            this.pnlToolCostArea = new System.Windows.Forms.Panel();
            this.panel31 = new System.Windows.Forms.Panel();
            this.panel41 = new System.Windows.Forms.Panel();
            this.panel42 = new System.Windows.Forms.Panel();
            this.pnlTotalToolCostPerWorkpice = new Ralvero.Common.UI.LinerPanel();
            this.label30 = new System.Windows.Forms.Label();
            this.panel43 = new System.Windows.Forms.Panel();
            this.lblTotalToolCostPerWorkpice = new System.Windows.Forms.Label();
            this.panel44 = new System.Windows.Forms.Panel();
            this.selIToolViews = new Ralvero.Common.UI.Selector();
            this.pnlToolElemEdit = new Ralvero.Common.UI.LinerPanel();
            this.btnAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.btnRemove = new EvlaTix.KMLib.Controls.KmButton();
            this.panel47 = new System.Windows.Forms.Panel();
            this.caption4 = new Ralvero.Common.UI.Caption();
            this.pnlBaseArea = new System.Windows.Forms.Panel();
            this.panel37 = new System.Windows.Forms.Panel();
            this.panel46 = new System.Windows.Forms.Panel();
            this.panel51 = new System.Windows.Forms.Panel();
            this.pnlCo2EmissionStandard = new Ralvero.Common.UI.LinerPanel();
            this.label31 = new System.Windows.Forms.Label();
            this.panel48 = new System.Windows.Forms.Panel();
            this.numCo2EmissionStandard = new Ralvero.Common.UI.NumericBox();
            this.pnlCo2UnitPrice = new Ralvero.Common.UI.LinerPanel();
            this.label35 = new System.Windows.Forms.Label();
            this.panel54 = new System.Windows.Forms.Panel();
            this.numCo2UnitPrice = new Ralvero.Common.UI.NumericBox();
            this.linerPanel34 = new Ralvero.Common.UI.LinerPanel();
            this.chkCo2CostEnable = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.pnlPowerUnitPrice = new Ralvero.Common.UI.LinerPanel();
            this.label33 = new System.Windows.Forms.Label();
            this.panel50 = new System.Windows.Forms.Panel();
            this.numPowerUnitPrice = new Ralvero.Common.UI.NumericBox();
            this.linerPanel30 = new Ralvero.Common.UI.LinerPanel();
            this.chkPowerCostEnable = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.pnlMachineUnitPrice = new Ralvero.Common.UI.LinerPanel();
            this.label32 = new System.Windows.Forms.Label();
            this.panel45 = new System.Windows.Forms.Panel();
            this.numMachineUnitPrice = new Ralvero.Common.UI.NumericBox();
            this.linerPanel28 = new Ralvero.Common.UI.LinerPanel();
            this.chkMachineCostEnable = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.pnlHumanWorkUnitPrice = new Ralvero.Common.UI.LinerPanel();
            this.label34 = new System.Windows.Forms.Label();
            this.panel53 = new System.Windows.Forms.Panel();
            this.numHumanWorkUnitPrice = new Ralvero.Common.UI.NumericBox();
            this.linerPanel32 = new Ralvero.Common.UI.LinerPanel();
            this.chkHumanCostEnable = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.linerPanel27 = new Ralvero.Common.UI.LinerPanel();
            this.chkToolCostEnable = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.panel52 = new System.Windows.Forms.Panel();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.pnlShowPriceToMaker = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.bolShowPriceToMaker = new Ralvero.Common.UI.BoolBox();
            this.lblTitleMsg = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlScroll.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pnlTargetCostArea.SuspendLayout();
            this.panel34.SuspendLayout();
            this.panel35.SuspendLayout();
            this.pnlAnnualImproveAmount.SuspendLayout();
            this.linerPanel25.SuspendLayout();
            this.pnlTargetTotalCost.SuspendLayout();
            this.pnlTotalCostArea.SuspendLayout();
            this.panel28.SuspendLayout();
            this.panel29.SuspendLayout();
            this.pnlRatioToTarget.SuspendLayout();
            this.pnlTotalCost.SuspendLayout();
            this.pnlCo2CostArea.SuspendLayout();
            this.panel22.SuspendLayout();
            this.panel23.SuspendLayout();
            this.pnlCo2EmissionsCost.SuspendLayout();
            this.linerPanel20.SuspendLayout();
            this.pnlPowerCostArea.SuspendLayout();
            this.panel6.SuspendLayout();
            this.panel8.SuspendLayout();
            this.pnlPowerCost.SuspendLayout();
            this.linerPanel16.SuspendLayout();
            this.pnlMachineCostArea.SuspendLayout();
            this.panel16.SuspendLayout();
            this.panel17.SuspendLayout();
            this.pnlMachineCost.SuspendLayout();
            this.linerPanel14.SuspendLayout();
            this.pnlHumanCostArea.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel11.SuspendLayout();
            this.pnlHumanWorkCost.SuspendLayout();
            this.linerPanel18.SuspendLayout();
            this.pnlToolCostArea.SuspendLayout();
            this.panel41.SuspendLayout();
            this.panel42.SuspendLayout();
            this.pnlTotalToolCostPerWorkpice.SuspendLayout();
            this.pnlToolElemEdit.SuspendLayout();
            this.pnlBaseArea.SuspendLayout();
            this.panel46.SuspendLayout();
            this.panel51.SuspendLayout();
            this.pnlCo2EmissionStandard.SuspendLayout();
            this.pnlCo2UnitPrice.SuspendLayout();
            this.linerPanel34.SuspendLayout();
            this.pnlPowerUnitPrice.SuspendLayout();
            this.linerPanel30.SuspendLayout();
            this.pnlMachineUnitPrice.SuspendLayout();
            this.linerPanel28.SuspendLayout();
            this.pnlHumanWorkUnitPrice.SuspendLayout();
            this.linerPanel32.SuspendLayout();
            this.linerPanel27.SuspendLayout();
            this.pnlShowPriceToMaker.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnOk);
            this.pnlMenu.Controls.Add(this.btnCancel);
            this.pnlMenu.Location = new System.Drawing.Point(0, 821);
            this.pnlMenu.Size = new System.Drawing.Size(884, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlScroll);
            this.pnlMain.Size = new System.Drawing.Size(884, 813);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.Image = global::EvlaTix.ToolConsultingPlugin.Properties.Resources.Cancel20;
            this.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnCancel.Location = new System.Drawing.Point(722, 2);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(160, 36);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.SingleButton;
            this.btnCancel.TabIndex = 8;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // pnlScroll
            // 
            this.pnlScroll.AutoScroll = true;
            this.pnlScroll.AutoScrollControlIntoView = false;
            this.pnlScroll.BackColor = System.Drawing.Color.Transparent;
            this.pnlScroll.BorderColor = System.Drawing.Color.Black;
            this.pnlScroll.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlScroll.BorderWidth = 0;
            this.pnlScroll.Controls.Add(this.linerPanel1);
            this.pnlScroll.Curvature = 0;
            this.pnlScroll.Cutting = 0;
            this.pnlScroll.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlScroll.FillColor = System.Drawing.Color.Transparent;
            this.pnlScroll.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlScroll.FillColor2Position = 0.5F;
            this.pnlScroll.FillColor3 = System.Drawing.Color.Empty;
            this.pnlScroll.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlScroll.Location = new System.Drawing.Point(0, 0);
            this.pnlScroll.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlScroll.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlScroll.MouseWheelEnabled = true;
            this.pnlScroll.Name = "pnlScroll";
            this.pnlScroll.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlScroll.SeparatorWidth = 1;
            this.pnlScroll.ShowHSeparator = false;
            this.pnlScroll.ShowVSeparator = false;
            this.pnlScroll.Size = new System.Drawing.Size(884, 813);
            this.pnlScroll.TabIndex = 1;
            this.pnlScroll.UseCurvatureLeftBottom = true;
            this.pnlScroll.UseCurvatureLeftTop = true;
            this.pnlScroll.UseCurvatureRightBottom = true;
            this.pnlScroll.UseCurvatureRightTop = true;
            this.pnlScroll.UseCuttingLeftBottom = true;
            this.pnlScroll.UseCuttingLeftTop = true;
            this.pnlScroll.UseCuttingRightBottom = true;
            this.pnlScroll.UseCuttingRightTop = true;
            // 
            // linerPanel1
            // 
            this.linerPanel1.AutoSize = true;
            this.linerPanel1.Controls.Add(this.panel1);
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
            this.linerPanel1.Size = new System.Drawing.Size(867, 1677);
            this.linerPanel1.TabIndex = 3;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.AutoSize = true;
            this.panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel1.Controls.Add(this.panel49);
            this.panel1.Controls.Add(this.pnlTargetCostArea);
            this.panel1.Controls.Add(this.pnlTotalCostArea);
            this.panel1.Controls.Add(this.pnlCo2CostArea);
            this.panel1.Controls.Add(this.pnlPowerCostArea);
            this.panel1.Controls.Add(this.pnlMachineCostArea);
            this.panel1.Controls.Add(this.pnlHumanCostArea);
            this.panel1.Controls.Add(this.pnlToolCostArea);
            this.panel1.Controls.Add(this.pnlBaseArea);
            this.panel1.Controls.Add(this.pnlShowPriceToMaker);
            this.panel1.Controls.Add(this.lblTitleMsg);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.FillWithMargins);
            this.panel1.Location = new System.Drawing.Point(33, 0);
            this.panel1.MinimumSize = new System.Drawing.Size(800, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(800, 1674);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel49
            // 
            this.panel49.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel49.Location = new System.Drawing.Point(0, 1664);
            this.panel49.Name = "panel49";
            this.panel49.Size = new System.Drawing.Size(800, 10);
            this.panel49.TabIndex = 68;
            // 
            // pnlTargetCostArea
            // 
            this.pnlTargetCostArea.AutoSize = true;
            this.pnlTargetCostArea.Controls.Add(this.panel34);
            this.pnlTargetCostArea.Controls.Add(this.caption9);
            this.pnlTargetCostArea.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTargetCostArea.Location = new System.Drawing.Point(0, 1514);
            this.pnlTargetCostArea.Name = "pnlTargetCostArea";
            this.pnlTargetCostArea.Size = new System.Drawing.Size(800, 150);
            this.pnlTargetCostArea.TabIndex = 64;
            // 
            // panel34
            // 
            this.panel34.AutoSize = true;
            this.panel34.Controls.Add(this.panel35);
            this.panel34.Controls.Add(this.panel39);
            this.panel34.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel34.Location = new System.Drawing.Point(0, 30);
            this.panel34.Name = "panel34";
            this.panel34.Size = new System.Drawing.Size(800, 120);
            this.panel34.TabIndex = 58;
            // 
            // panel35
            // 
            this.panel35.AutoSize = true;
            this.panel35.Controls.Add(this.pnlAnnualImproveAmount);
            this.panel35.Controls.Add(this.linerPanel25);
            this.panel35.Controls.Add(this.pnlTargetTotalCost);
            this.panel35.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel35.Location = new System.Drawing.Point(20, 0);
            this.panel35.Name = "panel35";
            this.panel35.Size = new System.Drawing.Size(780, 120);
            this.panel35.TabIndex = 49;
            // 
            // pnlAnnualImproveAmount
            // 
            this.pnlAnnualImproveAmount.Controls.Add(this.label27);
            this.pnlAnnualImproveAmount.Controls.Add(this.panel36);
            this.pnlAnnualImproveAmount.Controls.Add(this.lblAnnualImproveAmount);
            this.pnlAnnualImproveAmount.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAnnualImproveAmount.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlAnnualImproveAmount.Header.FontSize = 10F;
            this.pnlAnnualImproveAmount.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlAnnualImproveAmount.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlAnnualImproveAmount.Header.Text = "||年間改善金額||";
            this.pnlAnnualImproveAmount.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlAnnualImproveAmount.Header.Visible = true;
            this.pnlAnnualImproveAmount.Header.Width = 300;
            this.pnlAnnualImproveAmount.Location = new System.Drawing.Point(0, 80);
            this.pnlAnnualImproveAmount.Name = "pnlAnnualImproveAmount";
            this.pnlAnnualImproveAmount.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlAnnualImproveAmount.Size = new System.Drawing.Size(780, 40);
            this.pnlAnnualImproveAmount.TabIndex = 61;
            this.pnlAnnualImproveAmount.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlAnnualImproveAmount.UnderlineVisible = false;
            // 
            // label27
            // 
            this.label27.AutoSize = true;
            this.label27.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlAnnualImproveAmount.SetHorizontalDock(this.label27, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label27.Location = new System.Drawing.Point(480, 13);
            this.label27.Name = "label27";
            this.label27.Size = new System.Drawing.Size(79, 13);
            this.label27.TabIndex = 45;
            this.label27.Text = "[JPY/year]";
            this.label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlAnnualImproveAmount.SetVerticalDock(this.label27, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel36
            // 
            this.pnlAnnualImproveAmount.SetHorizontalDock(this.panel36, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel36.Location = new System.Drawing.Point(450, 0);
            this.panel36.Name = "panel36";
            this.panel36.Size = new System.Drawing.Size(30, 39);
            this.panel36.TabIndex = 48;
            this.pnlAnnualImproveAmount.SetVerticalDock(this.panel36, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // lblAnnualImproveAmount
            // 
            this.lblAnnualImproveAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblAnnualImproveAmount.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlAnnualImproveAmount.SetHorizontalDock(this.lblAnnualImproveAmount, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblAnnualImproveAmount.Location = new System.Drawing.Point(300, 6);
            this.lblAnnualImproveAmount.Name = "lblAnnualImproveAmount";
            this.lblAnnualImproveAmount.Size = new System.Drawing.Size(150, 27);
            this.lblAnnualImproveAmount.TabIndex = 59;
            this.lblAnnualImproveAmount.Text = "***";
            this.lblAnnualImproveAmount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlAnnualImproveAmount.SetVerticalDock(this.lblAnnualImproveAmount, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel25
            // 
            this.linerPanel25.Controls.Add(this.label29);
            this.linerPanel25.Controls.Add(this.panel40);
            this.linerPanel25.Controls.Add(this.numNumberOfAnnualProcessing);
            this.linerPanel25.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel25.Header.FontSize = 10F;
            this.linerPanel25.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel25.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel25.Header.Text = "||年間加工数||";
            this.linerPanel25.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel25.Header.Visible = true;
            this.linerPanel25.Header.Width = 300;
            this.linerPanel25.Location = new System.Drawing.Point(0, 40);
            this.linerPanel25.Name = "linerPanel25";
            this.linerPanel25.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel25.Size = new System.Drawing.Size(780, 40);
            this.linerPanel25.TabIndex = 63;
            this.linerPanel25.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel25.UnderlineVisible = false;
            // 
            // label29
            // 
            this.label29.AutoSize = true;
            this.label29.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel25.SetHorizontalDock(this.label29, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label29.Location = new System.Drawing.Point(480, 13);
            this.label29.Name = "label29";
            this.label29.Size = new System.Drawing.Size(68, 13);
            this.label29.TabIndex = 45;
            this.label29.Text = "[part/year]";
            this.label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel25.SetVerticalDock(this.label29, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel40
            // 
            this.linerPanel25.SetHorizontalDock(this.panel40, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel40.Location = new System.Drawing.Point(450, 0);
            this.panel40.Name = "panel40";
            this.panel40.Size = new System.Drawing.Size(30, 39);
            this.panel40.TabIndex = 48;
            this.linerPanel25.SetVerticalDock(this.panel40, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // numNumberOfAnnualProcessing
            // 
            this.linerPanel25.SetHorizontalDock(this.numNumberOfAnnualProcessing, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numNumberOfAnnualProcessing.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numNumberOfAnnualProcessing.Location = new System.Drawing.Point(300, 8);
            this.numNumberOfAnnualProcessing.Name = "numNumberOfAnnualProcessing";
            this.numNumberOfAnnualProcessing.Size = new System.Drawing.Size(150, 23);
            this.numNumberOfAnnualProcessing.TabIndex = 58;
            this.numNumberOfAnnualProcessing.Text = "0";
            this.numNumberOfAnnualProcessing.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel25.SetVerticalDock(this.numNumberOfAnnualProcessing, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numNumberOfAnnualProcessing.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // pnlTargetTotalCost
            // 
            this.pnlTargetTotalCost.Controls.Add(this.label28);
            this.pnlTargetTotalCost.Controls.Add(this.panel38);
            this.pnlTargetTotalCost.Controls.Add(this.numTargetTotalCost);
            this.pnlTargetTotalCost.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTargetTotalCost.Header.FontSize = 10F;
            this.pnlTargetTotalCost.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlTargetTotalCost.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlTargetTotalCost.Header.Text = "||目標トータルコスト（採用基準）||";
            this.pnlTargetTotalCost.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTargetTotalCost.Header.Visible = true;
            this.pnlTargetTotalCost.Header.Width = 300;
            this.pnlTargetTotalCost.Location = new System.Drawing.Point(0, 0);
            this.pnlTargetTotalCost.Name = "pnlTargetTotalCost";
            this.pnlTargetTotalCost.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlTargetTotalCost.Size = new System.Drawing.Size(780, 40);
            this.pnlTargetTotalCost.TabIndex = 60;
            this.pnlTargetTotalCost.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTargetTotalCost.UnderlineVisible = false;
            // 
            // label28
            // 
            this.label28.AutoSize = true;
            this.label28.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlTargetTotalCost.SetHorizontalDock(this.label28, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label28.Location = new System.Drawing.Point(480, 13);
            this.label28.Name = "label28";
            this.label28.Size = new System.Drawing.Size(67, 13);
            this.label28.TabIndex = 45;
            this.label28.Text = "[JPY/part]";
            this.label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTargetTotalCost.SetVerticalDock(this.label28, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel38
            // 
            this.pnlTargetTotalCost.SetHorizontalDock(this.panel38, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel38.Location = new System.Drawing.Point(450, 0);
            this.panel38.Name = "panel38";
            this.panel38.Size = new System.Drawing.Size(30, 39);
            this.panel38.TabIndex = 48;
            this.pnlTargetTotalCost.SetVerticalDock(this.panel38, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // numTargetTotalCost
            // 
            this.pnlTargetTotalCost.SetHorizontalDock(this.numTargetTotalCost, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numTargetTotalCost.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numTargetTotalCost.Location = new System.Drawing.Point(300, 8);
            this.numTargetTotalCost.Name = "numTargetTotalCost";
            this.numTargetTotalCost.Size = new System.Drawing.Size(150, 23);
            this.numTargetTotalCost.TabIndex = 57;
            this.numTargetTotalCost.Text = "0";
            this.numTargetTotalCost.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlTargetTotalCost.SetVerticalDock(this.numTargetTotalCost, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numTargetTotalCost.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // panel39
            // 
            this.panel39.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel39.Location = new System.Drawing.Point(0, 0);
            this.panel39.Name = "panel39";
            this.panel39.Size = new System.Drawing.Size(20, 120);
            this.panel39.TabIndex = 48;
            // 
            // caption9
            // 
            this.caption9.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption9.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption9.Location = new System.Drawing.Point(0, 0);
            this.caption9.Name = "caption9";
            this.caption9.Size = new System.Drawing.Size(800, 30);
            this.caption9.Style = Ralvero.Common.UI.CaptionStyle.Style2;
            this.caption9.TabIndex = 57;
            this.caption9.TabStop = false;
            this.caption9.Text = "||目標値の設定||";
            // 
            // pnlTotalCostArea
            // 
            this.pnlTotalCostArea.AutoSize = true;
            this.pnlTotalCostArea.Controls.Add(this.panel2);
            this.pnlTotalCostArea.Controls.Add(this.panel28);
            this.pnlTotalCostArea.Controls.Add(this.caption8);
            this.pnlTotalCostArea.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTotalCostArea.Location = new System.Drawing.Point(0, 1394);
            this.pnlTotalCostArea.Name = "pnlTotalCostArea";
            this.pnlTotalCostArea.Size = new System.Drawing.Size(800, 120);
            this.pnlTotalCostArea.TabIndex = 63;
            // 
            // panel2
            // 
            this.panel2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel2.Location = new System.Drawing.Point(0, 110);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(800, 10);
            this.panel2.TabIndex = 59;
            // 
            // panel28
            // 
            this.panel28.AutoSize = true;
            this.panel28.Controls.Add(this.panel29);
            this.panel28.Controls.Add(this.panel33);
            this.panel28.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel28.Location = new System.Drawing.Point(0, 30);
            this.panel28.Name = "panel28";
            this.panel28.Size = new System.Drawing.Size(800, 80);
            this.panel28.TabIndex = 58;
            // 
            // panel29
            // 
            this.panel29.AutoSize = true;
            this.panel29.Controls.Add(this.pnlRatioToTarget);
            this.panel29.Controls.Add(this.pnlTotalCost);
            this.panel29.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel29.Location = new System.Drawing.Point(20, 0);
            this.panel29.Name = "panel29";
            this.panel29.Size = new System.Drawing.Size(780, 80);
            this.panel29.TabIndex = 49;
            // 
            // pnlRatioToTarget
            // 
            this.pnlRatioToTarget.Controls.Add(this.label21);
            this.pnlRatioToTarget.Controls.Add(this.panel30);
            this.pnlRatioToTarget.Controls.Add(this.lblRatioToTarget);
            this.pnlRatioToTarget.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlRatioToTarget.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlRatioToTarget.Header.FontSize = 10F;
            this.pnlRatioToTarget.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlRatioToTarget.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlRatioToTarget.Header.Text = "||依頼元目標値比||";
            this.pnlRatioToTarget.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlRatioToTarget.Header.Visible = true;
            this.pnlRatioToTarget.Header.Width = 300;
            this.pnlRatioToTarget.Location = new System.Drawing.Point(0, 40);
            this.pnlRatioToTarget.Name = "pnlRatioToTarget";
            this.pnlRatioToTarget.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlRatioToTarget.Size = new System.Drawing.Size(780, 40);
            this.pnlRatioToTarget.TabIndex = 61;
            this.pnlRatioToTarget.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlRatioToTarget.UnderlineVisible = false;
            // 
            // label21
            // 
            this.label21.AutoSize = true;
            this.label21.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlRatioToTarget.SetHorizontalDock(this.label21, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label21.Location = new System.Drawing.Point(480, 13);
            this.label21.Name = "label21";
            this.label21.Size = new System.Drawing.Size(25, 13);
            this.label21.TabIndex = 45;
            this.label21.Text = "[%]";
            this.label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlRatioToTarget.SetVerticalDock(this.label21, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel30
            // 
            this.pnlRatioToTarget.SetHorizontalDock(this.panel30, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel30.Location = new System.Drawing.Point(450, 0);
            this.panel30.Name = "panel30";
            this.panel30.Size = new System.Drawing.Size(30, 39);
            this.panel30.TabIndex = 48;
            this.pnlRatioToTarget.SetVerticalDock(this.panel30, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // lblRatioToTarget
            // 
            this.lblRatioToTarget.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblRatioToTarget.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlRatioToTarget.SetHorizontalDock(this.lblRatioToTarget, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblRatioToTarget.Location = new System.Drawing.Point(300, 6);
            this.lblRatioToTarget.Name = "lblRatioToTarget";
            this.lblRatioToTarget.Size = new System.Drawing.Size(150, 27);
            this.lblRatioToTarget.TabIndex = 58;
            this.lblRatioToTarget.Text = "***";
            this.lblRatioToTarget.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlRatioToTarget.SetVerticalDock(this.lblRatioToTarget, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // pnlTotalCost
            // 
            this.pnlTotalCost.Controls.Add(this.label22);
            this.pnlTotalCost.Controls.Add(this.panel32);
            this.pnlTotalCost.Controls.Add(this.lblTotalCost);
            this.pnlTotalCost.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTotalCost.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlTotalCost.Header.FontSize = 10F;
            this.pnlTotalCost.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlTotalCost.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlTotalCost.Header.Text = "||トータルコスト||";
            this.pnlTotalCost.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTotalCost.Header.Visible = true;
            this.pnlTotalCost.Header.Width = 300;
            this.pnlTotalCost.Location = new System.Drawing.Point(0, 0);
            this.pnlTotalCost.Name = "pnlTotalCost";
            this.pnlTotalCost.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlTotalCost.Size = new System.Drawing.Size(780, 40);
            this.pnlTotalCost.TabIndex = 60;
            this.pnlTotalCost.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTotalCost.UnderlineVisible = false;
            // 
            // label22
            // 
            this.label22.AutoSize = true;
            this.label22.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlTotalCost.SetHorizontalDock(this.label22, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label22.Location = new System.Drawing.Point(480, 13);
            this.label22.Name = "label22";
            this.label22.Size = new System.Drawing.Size(77, 13);
            this.label22.TabIndex = 45;
            this.label22.Text = "[JPY/part]";
            this.label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTotalCost.SetVerticalDock(this.label22, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel32
            // 
            this.pnlTotalCost.SetHorizontalDock(this.panel32, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel32.Location = new System.Drawing.Point(450, 0);
            this.panel32.Name = "panel32";
            this.panel32.Size = new System.Drawing.Size(30, 39);
            this.panel32.TabIndex = 48;
            this.pnlTotalCost.SetVerticalDock(this.panel32, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // lblTotalCost
            // 
            this.lblTotalCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblTotalCost.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlTotalCost.SetHorizontalDock(this.lblTotalCost, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblTotalCost.Location = new System.Drawing.Point(300, 6);
            this.lblTotalCost.Name = "lblTotalCost";
            this.lblTotalCost.Size = new System.Drawing.Size(150, 27);
            this.lblTotalCost.TabIndex = 57;
            this.lblTotalCost.Text = "***";
            this.lblTotalCost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTotalCost.SetVerticalDock(this.lblTotalCost, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel33
            // 
            this.panel33.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel33.Location = new System.Drawing.Point(0, 0);
            this.panel33.Name = "panel33";
            this.panel33.Size = new System.Drawing.Size(20, 80);
            this.panel33.TabIndex = 48;
            // 
            // caption8
            // 
            this.caption8.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption8.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption8.Location = new System.Drawing.Point(0, 0);
            this.caption8.Name = "caption8";
            this.caption8.Size = new System.Drawing.Size(800, 30);
            this.caption8.Style = Ralvero.Common.UI.CaptionStyle.Style2;
            this.caption8.TabIndex = 57;
            this.caption8.TabStop = false;
            this.caption8.Text = "||トータルコスト||";
            // 
            // pnlCo2CostArea
            // 
            this.pnlCo2CostArea.AutoSize = true;
            this.pnlCo2CostArea.Controls.Add(this.panel3);
            this.pnlCo2CostArea.Controls.Add(this.panel22);
            this.pnlCo2CostArea.Controls.Add(this.caption7);
            this.pnlCo2CostArea.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlCo2CostArea.Location = new System.Drawing.Point(0, 1274);
            this.pnlCo2CostArea.Name = "pnlCo2CostArea";
            this.pnlCo2CostArea.Size = new System.Drawing.Size(800, 120);
            this.pnlCo2CostArea.TabIndex = 62;
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel3.Location = new System.Drawing.Point(0, 110);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(800, 10);
            this.panel3.TabIndex = 60;
            // 
            // panel22
            // 
            this.panel22.AutoSize = true;
            this.panel22.Controls.Add(this.panel23);
            this.panel22.Controls.Add(this.panel27);
            this.panel22.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel22.Location = new System.Drawing.Point(0, 30);
            this.panel22.Name = "panel22";
            this.panel22.Size = new System.Drawing.Size(800, 80);
            this.panel22.TabIndex = 58;
            // 
            // panel23
            // 
            this.panel23.AutoSize = true;
            this.panel23.Controls.Add(this.pnlCo2EmissionsCost);
            this.panel23.Controls.Add(this.linerPanel20);
            this.panel23.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel23.Location = new System.Drawing.Point(20, 0);
            this.panel23.Name = "panel23";
            this.panel23.Size = new System.Drawing.Size(780, 80);
            this.panel23.TabIndex = 49;
            // 
            // pnlCo2EmissionsCost
            // 
            this.pnlCo2EmissionsCost.Controls.Add(this.label19);
            this.pnlCo2EmissionsCost.Controls.Add(this.panel24);
            this.pnlCo2EmissionsCost.Controls.Add(this.lblCo2EmissionsCost);
            this.pnlCo2EmissionsCost.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlCo2EmissionsCost.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlCo2EmissionsCost.Header.FontSize = 10F;
            this.pnlCo2EmissionsCost.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlCo2EmissionsCost.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlCo2EmissionsCost.Header.Text = "||CO2排出コスト||";
            this.pnlCo2EmissionsCost.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCo2EmissionsCost.Header.Visible = true;
            this.pnlCo2EmissionsCost.Header.Width = 300;
            this.pnlCo2EmissionsCost.Location = new System.Drawing.Point(0, 40);
            this.pnlCo2EmissionsCost.Name = "pnlCo2EmissionsCost";
            this.pnlCo2EmissionsCost.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlCo2EmissionsCost.Size = new System.Drawing.Size(780, 40);
            this.pnlCo2EmissionsCost.TabIndex = 61;
            this.pnlCo2EmissionsCost.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlCo2EmissionsCost.UnderlineVisible = false;
            // 
            // label19
            // 
            this.label19.AutoSize = true;
            this.label19.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlCo2EmissionsCost.SetHorizontalDock(this.label19, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label19.Location = new System.Drawing.Point(480, 13);
            this.label19.Name = "label19";
            this.label19.Size = new System.Drawing.Size(77, 13);
            this.label19.TabIndex = 45;
            this.label19.Text = "[JPY/part]";
            this.label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCo2EmissionsCost.SetVerticalDock(this.label19, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel24
            // 
            this.pnlCo2EmissionsCost.SetHorizontalDock(this.panel24, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel24.Location = new System.Drawing.Point(450, 0);
            this.panel24.Name = "panel24";
            this.panel24.Size = new System.Drawing.Size(30, 39);
            this.panel24.TabIndex = 48;
            this.pnlCo2EmissionsCost.SetVerticalDock(this.panel24, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // lblCo2EmissionsCost
            // 
            this.lblCo2EmissionsCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblCo2EmissionsCost.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlCo2EmissionsCost.SetHorizontalDock(this.lblCo2EmissionsCost, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblCo2EmissionsCost.Location = new System.Drawing.Point(300, 6);
            this.lblCo2EmissionsCost.Name = "lblCo2EmissionsCost";
            this.lblCo2EmissionsCost.Size = new System.Drawing.Size(150, 27);
            this.lblCo2EmissionsCost.TabIndex = 56;
            this.lblCo2EmissionsCost.Text = "***";
            this.lblCo2EmissionsCost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCo2EmissionsCost.SetVerticalDock(this.lblCo2EmissionsCost, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel20
            // 
            this.linerPanel20.Controls.Add(this.label20);
            this.linerPanel20.Controls.Add(this.panel26);
            this.linerPanel20.Controls.Add(this.lblCo2Emissions);
            this.linerPanel20.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel20.Header.FontSize = 10F;
            this.linerPanel20.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel20.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel20.Header.Text = "||CO2排出量||";
            this.linerPanel20.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel20.Header.Visible = true;
            this.linerPanel20.Header.Width = 300;
            this.linerPanel20.Location = new System.Drawing.Point(0, 0);
            this.linerPanel20.Name = "linerPanel20";
            this.linerPanel20.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel20.Size = new System.Drawing.Size(780, 40);
            this.linerPanel20.TabIndex = 60;
            this.linerPanel20.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel20.UnderlineVisible = false;
            // 
            // label20
            // 
            this.label20.AutoSize = true;
            this.label20.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel20.SetHorizontalDock(this.label20, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label20.Location = new System.Drawing.Point(480, 13);
            this.label20.Name = "label20";
            this.label20.Size = new System.Drawing.Size(88, 13);
            this.label20.TabIndex = 45;
            this.label20.Text = "[CO2-kg/part]";
            this.label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel20.SetVerticalDock(this.label20, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel26
            // 
            this.linerPanel20.SetHorizontalDock(this.panel26, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel26.Location = new System.Drawing.Point(450, 0);
            this.panel26.Name = "panel26";
            this.panel26.Size = new System.Drawing.Size(30, 39);
            this.panel26.TabIndex = 48;
            this.linerPanel20.SetVerticalDock(this.panel26, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // lblCo2Emissions
            // 
            this.lblCo2Emissions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblCo2Emissions.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel20.SetHorizontalDock(this.lblCo2Emissions, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblCo2Emissions.Location = new System.Drawing.Point(300, 6);
            this.lblCo2Emissions.Name = "lblCo2Emissions";
            this.lblCo2Emissions.Size = new System.Drawing.Size(150, 27);
            this.lblCo2Emissions.TabIndex = 55;
            this.lblCo2Emissions.Text = "***";
            this.lblCo2Emissions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel20.SetVerticalDock(this.lblCo2Emissions, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel27
            // 
            this.panel27.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel27.Location = new System.Drawing.Point(0, 0);
            this.panel27.Name = "panel27";
            this.panel27.Size = new System.Drawing.Size(20, 80);
            this.panel27.TabIndex = 48;
            // 
            // caption7
            // 
            this.caption7.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption7.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption7.Location = new System.Drawing.Point(0, 0);
            this.caption7.Name = "caption7";
            this.caption7.Size = new System.Drawing.Size(800, 30);
            this.caption7.Style = Ralvero.Common.UI.CaptionStyle.Style2;
            this.caption7.TabIndex = 57;
            this.caption7.TabStop = false;
            this.caption7.Text = "||CO2排出コスト(対象工具に関わるもの)||";
            // 
            // pnlPowerCostArea
            // 
            this.pnlPowerCostArea.AutoSize = true;
            this.pnlPowerCostArea.Controls.Add(this.panel13);
            this.pnlPowerCostArea.Controls.Add(this.panel6);
            this.pnlPowerCostArea.Controls.Add(this.caption5);
            this.pnlPowerCostArea.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPowerCostArea.Location = new System.Drawing.Point(0, 1154);
            this.pnlPowerCostArea.Name = "pnlPowerCostArea";
            this.pnlPowerCostArea.Size = new System.Drawing.Size(800, 120);
            this.pnlPowerCostArea.TabIndex = 59;
            // 
            // panel13
            // 
            this.panel13.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel13.Location = new System.Drawing.Point(0, 110);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(800, 10);
            this.panel13.TabIndex = 60;
            // 
            // panel6
            // 
            this.panel6.AutoSize = true;
            this.panel6.Controls.Add(this.panel8);
            this.panel6.Controls.Add(this.panel7);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel6.Location = new System.Drawing.Point(0, 30);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(800, 80);
            this.panel6.TabIndex = 58;
            // 
            // panel8
            // 
            this.panel8.AutoSize = true;
            this.panel8.Controls.Add(this.pnlPowerCost);
            this.panel8.Controls.Add(this.linerPanel16);
            this.panel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel8.Location = new System.Drawing.Point(20, 0);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(780, 80);
            this.panel8.TabIndex = 49;
            // 
            // pnlPowerCost
            // 
            this.pnlPowerCost.Controls.Add(this.label25);
            this.pnlPowerCost.Controls.Add(this.panel10);
            this.pnlPowerCost.Controls.Add(this.lblPowerCost);
            this.pnlPowerCost.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPowerCost.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlPowerCost.Header.FontSize = 10F;
            this.pnlPowerCost.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlPowerCost.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlPowerCost.Header.Text = "||電力コスト||";
            this.pnlPowerCost.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlPowerCost.Header.Visible = true;
            this.pnlPowerCost.Header.Width = 300;
            this.pnlPowerCost.Location = new System.Drawing.Point(0, 40);
            this.pnlPowerCost.Name = "pnlPowerCost";
            this.pnlPowerCost.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlPowerCost.Size = new System.Drawing.Size(780, 40);
            this.pnlPowerCost.TabIndex = 61;
            this.pnlPowerCost.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlPowerCost.UnderlineVisible = false;
            // 
            // label25
            // 
            this.label25.AutoSize = true;
            this.label25.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlPowerCost.SetHorizontalDock(this.label25, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label25.Location = new System.Drawing.Point(480, 13);
            this.label25.Name = "label25";
            this.label25.Size = new System.Drawing.Size(77, 13);
            this.label25.TabIndex = 45;
            this.label25.Text = "[JPY/part]";
            this.label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlPowerCost.SetVerticalDock(this.label25, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel10
            // 
            this.pnlPowerCost.SetHorizontalDock(this.panel10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel10.Location = new System.Drawing.Point(450, 0);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(30, 39);
            this.panel10.TabIndex = 48;
            this.pnlPowerCost.SetVerticalDock(this.panel10, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // lblPowerCost
            // 
            this.lblPowerCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblPowerCost.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlPowerCost.SetHorizontalDock(this.lblPowerCost, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblPowerCost.Location = new System.Drawing.Point(300, 6);
            this.lblPowerCost.Name = "lblPowerCost";
            this.lblPowerCost.Size = new System.Drawing.Size(150, 27);
            this.lblPowerCost.TabIndex = 54;
            this.lblPowerCost.Text = "***";
            this.lblPowerCost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlPowerCost.SetVerticalDock(this.lblPowerCost, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel16
            // 
            this.linerPanel16.Controls.Add(this.btnSetPower);
            this.linerPanel16.Controls.Add(this.label24);
            this.linerPanel16.Controls.Add(this.panel9);
            this.linerPanel16.Controls.Add(this.numPowerConsumption);
            this.linerPanel16.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel16.Header.FontSize = 10F;
            this.linerPanel16.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel16.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel16.Header.Text = "||消費電力||";
            this.linerPanel16.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel16.Header.Visible = true;
            this.linerPanel16.Header.Width = 300;
            this.linerPanel16.Location = new System.Drawing.Point(0, 0);
            this.linerPanel16.Name = "linerPanel16";
            this.linerPanel16.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel16.Size = new System.Drawing.Size(780, 40);
            this.linerPanel16.TabIndex = 60;
            this.linerPanel16.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel16.UnderlineVisible = false;
            // 
            // btnSetPower
            // 
            this.btnSetPower.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSetPower.BackgroundImage")));
            this.btnSetPower.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSetPower.BackgroundSize = 0;
            this.btnSetPower.DisabledImage = null;
            this.btnSetPower.EnabledImage = null;
            this.btnSetPower.FillColor = System.Drawing.Color.Transparent;
            this.btnSetPower.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel16.SetHorizontalDock(this.btnSetPower, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnSetPower.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnSetPower.Location = new System.Drawing.Point(640, 4);
            this.btnSetPower.Name = "btnSetPower";
            this.btnSetPower.Size = new System.Drawing.Size(140, 30);
            this.btnSetPower.Style = Ralvero.Common.UI.ButtonStyle.SingleButton;
            this.btnSetPower.TabIndex = 59;
            this.btnSetPower.Text = "||デフォルトを設定||";
            this.btnSetPower.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnSetPower.UseVisualStyleBackColor = true;
            this.linerPanel16.SetVerticalDock(this.btnSetPower, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnSetPower.Click += new System.EventHandler(this.btnSetPower_Click);
            // 
            // label24
            // 
            this.label24.AutoSize = true;
            this.label24.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel16.SetHorizontalDock(this.label24, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label24.Location = new System.Drawing.Point(480, 13);
            this.label24.Name = "label24";
            this.label24.Size = new System.Drawing.Size(67, 13);
            this.label24.TabIndex = 45;
            this.label24.Text = "[kWh/part]";
            this.label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel16.SetVerticalDock(this.label24, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel9
            // 
            this.linerPanel16.SetHorizontalDock(this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel9.Location = new System.Drawing.Point(450, 0);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(30, 39);
            this.panel9.TabIndex = 48;
            this.linerPanel16.SetVerticalDock(this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // numPowerConsumption
            // 
            this.linerPanel16.SetHorizontalDock(this.numPowerConsumption, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numPowerConsumption.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numPowerConsumption.Location = new System.Drawing.Point(300, 8);
            this.numPowerConsumption.Name = "numPowerConsumption";
            this.numPowerConsumption.Size = new System.Drawing.Size(150, 23);
            this.numPowerConsumption.TabIndex = 56;
            this.numPowerConsumption.Text = "0";
            this.numPowerConsumption.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel16.SetVerticalDock(this.numPowerConsumption, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numPowerConsumption.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // panel7
            // 
            this.panel7.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel7.Location = new System.Drawing.Point(0, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(20, 80);
            this.panel7.TabIndex = 48;
            // 
            // caption5
            // 
            this.caption5.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption5.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption5.Location = new System.Drawing.Point(0, 0);
            this.caption5.Name = "caption5";
            this.caption5.Size = new System.Drawing.Size(800, 30);
            this.caption5.Style = Ralvero.Common.UI.CaptionStyle.Style2;
            this.caption5.TabIndex = 57;
            this.caption5.TabStop = false;
            this.caption5.Text = "||電力コスト(対象工具に関わるもの)||";
            // 
            // pnlMachineCostArea
            // 
            this.pnlMachineCostArea.AutoSize = true;
            this.pnlMachineCostArea.Controls.Add(this.panel19);
            this.pnlMachineCostArea.Controls.Add(this.panel16);
            this.pnlMachineCostArea.Controls.Add(this.caption3);
            this.pnlMachineCostArea.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMachineCostArea.Location = new System.Drawing.Point(0, 1034);
            this.pnlMachineCostArea.Name = "pnlMachineCostArea";
            this.pnlMachineCostArea.Size = new System.Drawing.Size(800, 120);
            this.pnlMachineCostArea.TabIndex = 61;
            // 
            // panel19
            // 
            this.panel19.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel19.Location = new System.Drawing.Point(0, 110);
            this.panel19.Name = "panel19";
            this.panel19.Size = new System.Drawing.Size(800, 10);
            this.panel19.TabIndex = 60;
            // 
            // panel16
            // 
            this.panel16.AutoSize = true;
            this.panel16.Controls.Add(this.panel17);
            this.panel16.Controls.Add(this.panel21);
            this.panel16.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel16.Location = new System.Drawing.Point(0, 30);
            this.panel16.Name = "panel16";
            this.panel16.Size = new System.Drawing.Size(800, 80);
            this.panel16.TabIndex = 58;
            // 
            // panel17
            // 
            this.panel17.AutoSize = true;
            this.panel17.Controls.Add(this.pnlMachineCost);
            this.panel17.Controls.Add(this.linerPanel14);
            this.panel17.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel17.Location = new System.Drawing.Point(20, 0);
            this.panel17.Name = "panel17";
            this.panel17.Size = new System.Drawing.Size(780, 80);
            this.panel17.TabIndex = 49;
            // 
            // pnlMachineCost
            // 
            this.pnlMachineCost.Controls.Add(this.label17);
            this.pnlMachineCost.Controls.Add(this.panel18);
            this.pnlMachineCost.Controls.Add(this.lblMachineCost);
            this.pnlMachineCost.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMachineCost.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMachineCost.Header.FontSize = 10F;
            this.pnlMachineCost.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlMachineCost.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlMachineCost.Header.Text = "||機械のコスト||";
            this.pnlMachineCost.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMachineCost.Header.Visible = true;
            this.pnlMachineCost.Header.Width = 300;
            this.pnlMachineCost.Location = new System.Drawing.Point(0, 40);
            this.pnlMachineCost.Name = "pnlMachineCost";
            this.pnlMachineCost.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlMachineCost.Size = new System.Drawing.Size(780, 40);
            this.pnlMachineCost.TabIndex = 61;
            this.pnlMachineCost.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMachineCost.UnderlineVisible = false;
            // 
            // label17
            // 
            this.label17.AutoSize = true;
            this.label17.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMachineCost.SetHorizontalDock(this.label17, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label17.Location = new System.Drawing.Point(480, 13);
            this.label17.Name = "label17";
            this.label17.Size = new System.Drawing.Size(77, 13);
            this.label17.TabIndex = 45;
            this.label17.Text = "[JPY/part]";
            this.label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMachineCost.SetVerticalDock(this.label17, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel18
            // 
            this.pnlMachineCost.SetHorizontalDock(this.panel18, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel18.Location = new System.Drawing.Point(450, 0);
            this.panel18.Name = "panel18";
            this.panel18.Size = new System.Drawing.Size(30, 39);
            this.panel18.TabIndex = 48;
            this.pnlMachineCost.SetVerticalDock(this.panel18, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // lblMachineCost
            // 
            this.lblMachineCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblMachineCost.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMachineCost.SetHorizontalDock(this.lblMachineCost, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblMachineCost.Location = new System.Drawing.Point(300, 6);
            this.lblMachineCost.Name = "lblMachineCost";
            this.lblMachineCost.Size = new System.Drawing.Size(150, 27);
            this.lblMachineCost.TabIndex = 53;
            this.lblMachineCost.Text = "***";
            this.lblMachineCost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMachineCost.SetVerticalDock(this.lblMachineCost, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel14
            // 
            this.linerPanel14.Controls.Add(this.btnSetProcessTime);
            this.linerPanel14.Controls.Add(this.label18);
            this.linerPanel14.Controls.Add(this.panel20);
            this.linerPanel14.Controls.Add(this.numMachineProcessTime);
            this.linerPanel14.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel14.Header.FontSize = 10F;
            this.linerPanel14.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel14.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel14.Header.Text = "||加工時間||";
            this.linerPanel14.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel14.Header.Visible = true;
            this.linerPanel14.Header.Width = 300;
            this.linerPanel14.Location = new System.Drawing.Point(0, 0);
            this.linerPanel14.Name = "linerPanel14";
            this.linerPanel14.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel14.Size = new System.Drawing.Size(780, 40);
            this.linerPanel14.TabIndex = 60;
            this.linerPanel14.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel14.UnderlineVisible = false;
            // 
            // btnSetProcessTime
            // 
            this.btnSetProcessTime.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSetProcessTime.BackgroundImage")));
            this.btnSetProcessTime.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSetProcessTime.BackgroundSize = 0;
            this.btnSetProcessTime.DisabledImage = null;
            this.btnSetProcessTime.EnabledImage = null;
            this.btnSetProcessTime.FillColor = System.Drawing.Color.Transparent;
            this.btnSetProcessTime.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel14.SetHorizontalDock(this.btnSetProcessTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnSetProcessTime.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnSetProcessTime.Location = new System.Drawing.Point(640, 4);
            this.btnSetProcessTime.Name = "btnSetProcessTime";
            this.btnSetProcessTime.Size = new System.Drawing.Size(140, 30);
            this.btnSetProcessTime.Style = Ralvero.Common.UI.ButtonStyle.SingleButton;
            this.btnSetProcessTime.TabIndex = 58;
            this.btnSetProcessTime.Text = "||デフォルトを設定||";
            this.btnSetProcessTime.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnSetProcessTime.UseVisualStyleBackColor = true;
            this.linerPanel14.SetVerticalDock(this.btnSetProcessTime, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnSetProcessTime.Click += new System.EventHandler(this.btnSetProcessTime_Click);
            // 
            // label18
            // 
            this.label18.AutoSize = true;
            this.label18.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel14.SetHorizontalDock(this.label18, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label18.Location = new System.Drawing.Point(480, 13);
            this.label18.Name = "label18";
            this.label18.Size = new System.Drawing.Size(64, 13);
            this.label18.TabIndex = 45;
            this.label18.Text = "[min/part]";
            this.label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel14.SetVerticalDock(this.label18, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel20
            // 
            this.linerPanel14.SetHorizontalDock(this.panel20, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel20.Location = new System.Drawing.Point(450, 0);
            this.panel20.Name = "panel20";
            this.panel20.Size = new System.Drawing.Size(30, 39);
            this.panel20.TabIndex = 48;
            this.linerPanel14.SetVerticalDock(this.panel20, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // numMachineProcessTime
            // 
            this.linerPanel14.SetHorizontalDock(this.numMachineProcessTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numMachineProcessTime.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numMachineProcessTime.Location = new System.Drawing.Point(300, 8);
            this.numMachineProcessTime.Name = "numMachineProcessTime";
            this.numMachineProcessTime.Size = new System.Drawing.Size(150, 23);
            this.numMachineProcessTime.TabIndex = 56;
            this.numMachineProcessTime.Text = "0";
            this.numMachineProcessTime.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel14.SetVerticalDock(this.numMachineProcessTime, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numMachineProcessTime.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // panel21
            // 
            this.panel21.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel21.Location = new System.Drawing.Point(0, 0);
            this.panel21.Name = "panel21";
            this.panel21.Size = new System.Drawing.Size(20, 80);
            this.panel21.TabIndex = 48;
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(0, 0);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(800, 30);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Style2;
            this.caption3.TabIndex = 57;
            this.caption3.TabStop = false;
            this.caption3.Text = "||機械のコスト（対象工具に関わるもの）||";
            // 
            // pnlHumanCostArea
            // 
            this.pnlHumanCostArea.AutoSize = true;
            this.pnlHumanCostArea.Controls.Add(this.panel25);
            this.pnlHumanCostArea.Controls.Add(this.panel4);
            this.pnlHumanCostArea.Controls.Add(this.caption6);
            this.pnlHumanCostArea.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlHumanCostArea.Location = new System.Drawing.Point(0, 914);
            this.pnlHumanCostArea.Name = "pnlHumanCostArea";
            this.pnlHumanCostArea.Size = new System.Drawing.Size(800, 120);
            this.pnlHumanCostArea.TabIndex = 60;
            // 
            // panel25
            // 
            this.panel25.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel25.Location = new System.Drawing.Point(0, 110);
            this.panel25.Name = "panel25";
            this.panel25.Size = new System.Drawing.Size(800, 10);
            this.panel25.TabIndex = 60;
            // 
            // panel4
            // 
            this.panel4.AutoSize = true;
            this.panel4.Controls.Add(this.panel11);
            this.panel4.Controls.Add(this.panel15);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(0, 30);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(800, 80);
            this.panel4.TabIndex = 58;
            // 
            // panel11
            // 
            this.panel11.AutoSize = true;
            this.panel11.Controls.Add(this.pnlHumanWorkCost);
            this.panel11.Controls.Add(this.linerPanel18);
            this.panel11.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel11.Location = new System.Drawing.Point(20, 0);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(780, 80);
            this.panel11.TabIndex = 49;
            // 
            // pnlHumanWorkCost
            // 
            this.pnlHumanWorkCost.Controls.Add(this.label23);
            this.pnlHumanWorkCost.Controls.Add(this.panel12);
            this.pnlHumanWorkCost.Controls.Add(this.lblHumanWorkCost);
            this.pnlHumanWorkCost.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlHumanWorkCost.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlHumanWorkCost.Header.FontSize = 10F;
            this.pnlHumanWorkCost.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlHumanWorkCost.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlHumanWorkCost.Header.Text = "||人の作業コスト||";
            this.pnlHumanWorkCost.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlHumanWorkCost.Header.Visible = true;
            this.pnlHumanWorkCost.Header.Width = 300;
            this.pnlHumanWorkCost.Location = new System.Drawing.Point(0, 40);
            this.pnlHumanWorkCost.Name = "pnlHumanWorkCost";
            this.pnlHumanWorkCost.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlHumanWorkCost.Size = new System.Drawing.Size(780, 40);
            this.pnlHumanWorkCost.TabIndex = 61;
            this.pnlHumanWorkCost.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlHumanWorkCost.UnderlineVisible = false;
            // 
            // label23
            // 
            this.label23.AutoSize = true;
            this.label23.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlHumanWorkCost.SetHorizontalDock(this.label23, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label23.Location = new System.Drawing.Point(480, 13);
            this.label23.Name = "label23";
            this.label23.Size = new System.Drawing.Size(77, 13);
            this.label23.TabIndex = 45;
            this.label23.Text = "[JPY/part]";
            this.label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlHumanWorkCost.SetVerticalDock(this.label23, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel12
            // 
            this.pnlHumanWorkCost.SetHorizontalDock(this.panel12, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel12.Location = new System.Drawing.Point(450, 0);
            this.panel12.Name = "panel12";
            this.panel12.Size = new System.Drawing.Size(30, 39);
            this.panel12.TabIndex = 48;
            this.pnlHumanWorkCost.SetVerticalDock(this.panel12, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // lblHumanWorkCost
            // 
            this.lblHumanWorkCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblHumanWorkCost.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlHumanWorkCost.SetHorizontalDock(this.lblHumanWorkCost, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblHumanWorkCost.Location = new System.Drawing.Point(300, 6);
            this.lblHumanWorkCost.Name = "lblHumanWorkCost";
            this.lblHumanWorkCost.Size = new System.Drawing.Size(150, 27);
            this.lblHumanWorkCost.TabIndex = 51;
            this.lblHumanWorkCost.Text = "***";
            this.lblHumanWorkCost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlHumanWorkCost.SetVerticalDock(this.lblHumanWorkCost, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel18
            // 
            this.linerPanel18.Controls.Add(this.label26);
            this.linerPanel18.Controls.Add(this.panel14);
            this.linerPanel18.Controls.Add(this.numHumanWorkTime);
            this.linerPanel18.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel18.Header.FontSize = 10F;
            this.linerPanel18.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel18.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel18.Header.Text = "||作業時間||";
            this.linerPanel18.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel18.Header.Visible = true;
            this.linerPanel18.Header.Width = 300;
            this.linerPanel18.Location = new System.Drawing.Point(0, 0);
            this.linerPanel18.Name = "linerPanel18";
            this.linerPanel18.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel18.Size = new System.Drawing.Size(780, 40);
            this.linerPanel18.TabIndex = 60;
            this.linerPanel18.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel18.UnderlineVisible = false;
            // 
            // label26
            // 
            this.label26.AutoSize = true;
            this.label26.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel18.SetHorizontalDock(this.label26, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label26.Location = new System.Drawing.Point(480, 13);
            this.label26.Name = "label26";
            this.label26.Size = new System.Drawing.Size(64, 13);
            this.label26.TabIndex = 45;
            this.label26.Text = "[min/part]";
            this.label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel18.SetVerticalDock(this.label26, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel14
            // 
            this.linerPanel18.SetHorizontalDock(this.panel14, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel14.Location = new System.Drawing.Point(450, 0);
            this.panel14.Name = "panel14";
            this.panel14.Size = new System.Drawing.Size(30, 39);
            this.panel14.TabIndex = 48;
            this.linerPanel18.SetVerticalDock(this.panel14, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // numHumanWorkTime
            // 
            this.linerPanel18.SetHorizontalDock(this.numHumanWorkTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numHumanWorkTime.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numHumanWorkTime.Location = new System.Drawing.Point(300, 8);
            this.numHumanWorkTime.Name = "numHumanWorkTime";
            this.numHumanWorkTime.Size = new System.Drawing.Size(150, 23);
            this.numHumanWorkTime.TabIndex = 55;
            this.numHumanWorkTime.Text = "0";
            this.numHumanWorkTime.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel18.SetVerticalDock(this.numHumanWorkTime, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numHumanWorkTime.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // panel15
            // 
            this.panel15.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel15.Location = new System.Drawing.Point(0, 0);
            this.panel15.Name = "panel15";
            this.panel15.Size = new System.Drawing.Size(20, 80);
            this.panel15.TabIndex = 48;
            // 
            // caption6
            // 
            this.caption6.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption6.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption6.Location = new System.Drawing.Point(0, 0);
            this.caption6.Name = "caption6";
            this.caption6.Size = new System.Drawing.Size(800, 30);
            this.caption6.Style = Ralvero.Common.UI.CaptionStyle.Style2;
            this.caption6.TabIndex = 57;
            this.caption6.TabStop = false;
            this.caption6.Text = "||人の作業コスト（対象工具に関わるもの）||";
            // 
            // pnlToolCostArea
            // 
            this.pnlToolCostArea.AutoSize = true;
            this.pnlToolCostArea.Controls.Add(this.panel31);
            this.pnlToolCostArea.Controls.Add(this.panel41);
            this.pnlToolCostArea.Controls.Add(this.caption4);
            this.pnlToolCostArea.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlToolCostArea.Location = new System.Drawing.Point(0, 594);
            this.pnlToolCostArea.Name = "pnlToolCostArea";
            this.pnlToolCostArea.Size = new System.Drawing.Size(800, 320);
            this.pnlToolCostArea.TabIndex = 65;
            // 
            // panel31
            // 
            this.panel31.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel31.Location = new System.Drawing.Point(0, 310);
            this.panel31.Name = "panel31";
            this.panel31.Size = new System.Drawing.Size(800, 10);
            this.panel31.TabIndex = 60;
            // 
            // panel41
            // 
            this.panel41.AutoSize = true;
            this.panel41.Controls.Add(this.panel42);
            this.panel41.Controls.Add(this.selIToolViews);
            this.panel41.Controls.Add(this.pnlToolElemEdit);
            this.panel41.Controls.Add(this.panel47);
            this.panel41.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel41.Location = new System.Drawing.Point(0, 30);
            this.panel41.Name = "panel41";
            this.panel41.Size = new System.Drawing.Size(800, 280);
            this.panel41.TabIndex = 58;
            // 
            // panel42
            // 
            this.panel42.AutoSize = true;
            this.panel42.Controls.Add(this.pnlTotalToolCostPerWorkpice);
            this.panel42.Controls.Add(this.panel44);
            this.panel42.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel42.Location = new System.Drawing.Point(20, 230);
            this.panel42.Name = "panel42";
            this.panel42.Size = new System.Drawing.Size(780, 50);
            this.panel42.TabIndex = 49;
            // 
            // pnlTotalToolCostPerWorkpice
            // 
            this.pnlTotalToolCostPerWorkpice.Controls.Add(this.label30);
            this.pnlTotalToolCostPerWorkpice.Controls.Add(this.panel43);
            this.pnlTotalToolCostPerWorkpice.Controls.Add(this.lblTotalToolCostPerWorkpice);
            this.pnlTotalToolCostPerWorkpice.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTotalToolCostPerWorkpice.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlTotalToolCostPerWorkpice.Header.FontSize = 10F;
            this.pnlTotalToolCostPerWorkpice.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlTotalToolCostPerWorkpice.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlTotalToolCostPerWorkpice.Header.Text = "||1ワークあたりの総工具コスト||";
            this.pnlTotalToolCostPerWorkpice.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTotalToolCostPerWorkpice.Header.Visible = true;
            this.pnlTotalToolCostPerWorkpice.Header.Width = 300;
            this.pnlTotalToolCostPerWorkpice.Location = new System.Drawing.Point(0, 10);
            this.pnlTotalToolCostPerWorkpice.Name = "pnlTotalToolCostPerWorkpice";
            this.pnlTotalToolCostPerWorkpice.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlTotalToolCostPerWorkpice.Size = new System.Drawing.Size(780, 40);
            this.pnlTotalToolCostPerWorkpice.TabIndex = 61;
            this.pnlTotalToolCostPerWorkpice.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTotalToolCostPerWorkpice.UnderlineVisible = false;
            // 
            // label30
            // 
            this.label30.AutoSize = true;
            this.label30.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlTotalToolCostPerWorkpice.SetHorizontalDock(this.label30, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label30.Location = new System.Drawing.Point(480, 13);
            this.label30.Name = "label30";
            this.label30.Size = new System.Drawing.Size(79, 13);
            this.label30.TabIndex = 45;
            this.label30.Text = "[JPY/part]";
            this.label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTotalToolCostPerWorkpice.SetVerticalDock(this.label30, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel43
            // 
            this.pnlTotalToolCostPerWorkpice.SetHorizontalDock(this.panel43, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel43.Location = new System.Drawing.Point(450, 0);
            this.panel43.Name = "panel43";
            this.panel43.Size = new System.Drawing.Size(30, 39);
            this.panel43.TabIndex = 48;
            this.pnlTotalToolCostPerWorkpice.SetVerticalDock(this.panel43, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // lblTotalToolCostPerWorkpice
            // 
            this.lblTotalToolCostPerWorkpice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblTotalToolCostPerWorkpice.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlTotalToolCostPerWorkpice.SetHorizontalDock(this.lblTotalToolCostPerWorkpice, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblTotalToolCostPerWorkpice.Location = new System.Drawing.Point(300, 6);
            this.lblTotalToolCostPerWorkpice.Name = "lblTotalToolCostPerWorkpice";
            this.lblTotalToolCostPerWorkpice.Size = new System.Drawing.Size(150, 27);
            this.lblTotalToolCostPerWorkpice.TabIndex = 50;
            this.lblTotalToolCostPerWorkpice.Text = "***";
            this.lblTotalToolCostPerWorkpice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTotalToolCostPerWorkpice.SetVerticalDock(this.lblTotalToolCostPerWorkpice, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel44
            // 
            this.panel44.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel44.Location = new System.Drawing.Point(0, 0);
            this.panel44.Name = "panel44";
            this.panel44.Size = new System.Drawing.Size(780, 10);
            this.panel44.TabIndex = 62;
            // 
            // selIToolViews
            // 
            this.selIToolViews.Dock = System.Windows.Forms.DockStyle.Top;
            this.selIToolViews.Font = new System.Drawing.Font("Meiryo UI", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.selIToolViews.ListBackColor = System.Drawing.Color.White;
            this.selIToolViews.ListBorderStyle = System.Windows.Forms.BorderStyle.None;
            this.selIToolViews.ListDock = System.Windows.Forms.DockStyle.Top;
            this.selIToolViews.ListEnabled = true;
            this.selIToolViews.ListForeColor = System.Drawing.SystemColors.ControlText;
            this.selIToolViews.ListItemHeight = 30;
            this.selIToolViews.ListItemWidth = 150;
            this.selIToolViews.ListSelectionBackColor = System.Drawing.SystemColors.Highlight;
            this.selIToolViews.ListSelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.selIToolViews.ListVisible = true;
            this.selIToolViews.ListWidth = 780;
            this.selIToolViews.Location = new System.Drawing.Point(20, 30);
            this.selIToolViews.MinimumSize = new System.Drawing.Size(0, 10);
            this.selIToolViews.Name = "selIToolViews";
            this.selIToolViews.Size = new System.Drawing.Size(780, 200);
            this.selIToolViews.SplitterSize = 0;
            this.selIToolViews.TabIndex = 7;
            this.selIToolViews.SelectionChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlToolElemEdit
            // 
            this.pnlToolElemEdit.Controls.Add(this.btnAdd);
            this.pnlToolElemEdit.Controls.Add(this.btnRemove);
            this.pnlToolElemEdit.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlToolElemEdit.Header.FontSize = 10F;
            this.pnlToolElemEdit.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlToolElemEdit.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlToolElemEdit.Header.Text = "";
            this.pnlToolElemEdit.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlToolElemEdit.Header.Visible = false;
            this.pnlToolElemEdit.Header.Width = 300;
            this.pnlToolElemEdit.Location = new System.Drawing.Point(20, 0);
            this.pnlToolElemEdit.Name = "pnlToolElemEdit";
            this.pnlToolElemEdit.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlToolElemEdit.Size = new System.Drawing.Size(780, 30);
            this.pnlToolElemEdit.TabIndex = 63;
            this.pnlToolElemEdit.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlToolElemEdit.UnderlineVisible = true;
            // 
            // btnAdd
            // 
            this.btnAdd.AutoSize = true;
            this.btnAdd.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnAdd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAdd.BackgroundImage")));
            this.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAdd.BackgroundSize = 0;
            this.btnAdd.DisabledImage = null;
            this.btnAdd.EnabledImage = null;
            this.btnAdd.FillColor = System.Drawing.Color.Transparent;
            this.btnAdd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAdd.FlatAppearance.BorderSize = 0;
            this.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.pnlToolElemEdit.SetHorizontalDock(this.btnAdd, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnAdd.Image = global::EvlaTix.ToolConsultingPlugin.Properties.Resources.Add20;
            this.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnAdd.Location = new System.Drawing.Point(610, 0);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(85, 29);
            this.btnAdd.Style = Ralvero.Common.UI.ButtonStyle.SingleButton;
            this.btnAdd.TabIndex = 50;
            this.btnAdd.Text = "||追加||";
            this.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnAdd.UseVisualStyleBackColor = true;
            this.pnlToolElemEdit.SetVerticalDock(this.btnAdd, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
            // 
            // btnRemove
            // 
            this.btnRemove.AutoSize = true;
            this.btnRemove.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnRemove.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRemove.BackgroundImage")));
            this.btnRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRemove.BackgroundSize = 0;
            this.btnRemove.DisabledImage = null;
            this.btnRemove.EnabledImage = null;
            this.btnRemove.FillColor = System.Drawing.Color.Transparent;
            this.btnRemove.FillColor2 = System.Drawing.Color.Transparent;
            this.btnRemove.FlatAppearance.BorderSize = 0;
            this.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.pnlToolElemEdit.SetHorizontalDock(this.btnRemove, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnRemove.Image = global::EvlaTix.ToolConsultingPlugin.Properties.Resources.Remove20;
            this.btnRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnRemove.Location = new System.Drawing.Point(695, 0);
            this.btnRemove.Name = "btnRemove";
            this.btnRemove.Size = new System.Drawing.Size(85, 29);
            this.btnRemove.Style = Ralvero.Common.UI.ButtonStyle.SingleButton;
            this.btnRemove.TabIndex = 51;
            this.btnRemove.Text = "||削除||";
            this.btnRemove.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnRemove.UseVisualStyleBackColor = true;
            this.pnlToolElemEdit.SetVerticalDock(this.btnRemove, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.btnRemove.Click += new System.EventHandler(this.btnRemove_Click);
            // 
            // panel47
            // 
            this.panel47.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel47.Location = new System.Drawing.Point(0, 0);
            this.panel47.Name = "panel47";
            this.panel47.Size = new System.Drawing.Size(20, 280);
            this.panel47.TabIndex = 48;
            // 
            // caption4
            // 
            this.caption4.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption4.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption4.Location = new System.Drawing.Point(0, 0);
            this.caption4.Name = "caption4";
            this.caption4.Size = new System.Drawing.Size(800, 30);
            this.caption4.Style = Ralvero.Common.UI.CaptionStyle.Style2;
            this.caption4.TabIndex = 57;
            this.caption4.TabStop = false;
            this.caption4.Text = "||工具のコスト||";
            // 
            // pnlBaseArea
            // 
            this.pnlBaseArea.AutoSize = true;
            this.pnlBaseArea.Controls.Add(this.panel37);
            this.pnlBaseArea.Controls.Add(this.panel46);
            this.pnlBaseArea.Controls.Add(this.caption2);
            this.pnlBaseArea.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlBaseArea.Location = new System.Drawing.Point(0, 154);
            this.pnlBaseArea.Name = "pnlBaseArea";
            this.pnlBaseArea.Size = new System.Drawing.Size(800, 440);
            this.pnlBaseArea.TabIndex = 66;
            // 
            // panel37
            // 
            this.panel37.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel37.Location = new System.Drawing.Point(0, 430);
            this.panel37.Name = "panel37";
            this.panel37.Size = new System.Drawing.Size(800, 10);
            this.panel37.TabIndex = 60;
            // 
            // panel46
            // 
            this.panel46.AutoSize = true;
            this.panel46.Controls.Add(this.panel51);
            this.panel46.Controls.Add(this.panel52);
            this.panel46.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel46.Location = new System.Drawing.Point(0, 30);
            this.panel46.Name = "panel46";
            this.panel46.Size = new System.Drawing.Size(800, 400);
            this.panel46.TabIndex = 58;
            // 
            // panel51
            // 
            this.panel51.AutoSize = true;
            this.panel51.Controls.Add(this.pnlCo2EmissionStandard);
            this.panel51.Controls.Add(this.pnlCo2UnitPrice);
            this.panel51.Controls.Add(this.linerPanel34);
            this.panel51.Controls.Add(this.pnlPowerUnitPrice);
            this.panel51.Controls.Add(this.linerPanel30);
            this.panel51.Controls.Add(this.pnlMachineUnitPrice);
            this.panel51.Controls.Add(this.linerPanel28);
            this.panel51.Controls.Add(this.pnlHumanWorkUnitPrice);
            this.panel51.Controls.Add(this.linerPanel32);
            this.panel51.Controls.Add(this.linerPanel27);
            this.panel51.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel51.Location = new System.Drawing.Point(20, 0);
            this.panel51.Name = "panel51";
            this.panel51.Size = new System.Drawing.Size(780, 400);
            this.panel51.TabIndex = 63;
            // 
            // pnlCo2EmissionStandard
            // 
            this.pnlCo2EmissionStandard.Controls.Add(this.label31);
            this.pnlCo2EmissionStandard.Controls.Add(this.panel48);
            this.pnlCo2EmissionStandard.Controls.Add(this.numCo2EmissionStandard);
            this.pnlCo2EmissionStandard.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlCo2EmissionStandard.Header.FontSize = 10F;
            this.pnlCo2EmissionStandard.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlCo2EmissionStandard.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlCo2EmissionStandard.Header.Text = "||電力-CO2排出量換算基準||";
            this.pnlCo2EmissionStandard.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCo2EmissionStandard.Header.Visible = true;
            this.pnlCo2EmissionStandard.Header.Width = 280;
            this.pnlCo2EmissionStandard.Location = new System.Drawing.Point(0, 360);
            this.pnlCo2EmissionStandard.Name = "pnlCo2EmissionStandard";
            this.pnlCo2EmissionStandard.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
            this.pnlCo2EmissionStandard.Size = new System.Drawing.Size(780, 40);
            this.pnlCo2EmissionStandard.TabIndex = 69;
            this.pnlCo2EmissionStandard.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlCo2EmissionStandard.UnderlineVisible = false;
            // 
            // label31
            // 
            this.label31.AutoSize = true;
            this.label31.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlCo2EmissionStandard.SetHorizontalDock(this.label31, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label31.Location = new System.Drawing.Point(480, 14);
            this.label31.Name = "label31";
            this.label31.Size = new System.Drawing.Size(89, 13);
            this.label31.TabIndex = 45;
            this.label31.Text = "[kg-CO2/kWh]";
            this.label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCo2EmissionStandard.SetVerticalDock(this.label31, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel48
            // 
            this.pnlCo2EmissionStandard.SetHorizontalDock(this.panel48, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel48.Location = new System.Drawing.Point(450, 0);
            this.panel48.Name = "panel48";
            this.panel48.Size = new System.Drawing.Size(30, 40);
            this.panel48.TabIndex = 48;
            this.pnlCo2EmissionStandard.SetVerticalDock(this.panel48, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // numCo2EmissionStandard
            // 
            this.pnlCo2EmissionStandard.SetHorizontalDock(this.numCo2EmissionStandard, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numCo2EmissionStandard.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numCo2EmissionStandard.Location = new System.Drawing.Point(300, 9);
            this.numCo2EmissionStandard.Name = "numCo2EmissionStandard";
            this.numCo2EmissionStandard.Size = new System.Drawing.Size(150, 23);
            this.numCo2EmissionStandard.TabIndex = 54;
            this.numCo2EmissionStandard.Text = "0";
            this.numCo2EmissionStandard.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlCo2EmissionStandard.SetVerticalDock(this.numCo2EmissionStandard, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numCo2EmissionStandard.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // pnlCo2UnitPrice
            // 
            this.pnlCo2UnitPrice.Controls.Add(this.label35);
            this.pnlCo2UnitPrice.Controls.Add(this.panel54);
            this.pnlCo2UnitPrice.Controls.Add(this.numCo2UnitPrice);
            this.pnlCo2UnitPrice.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlCo2UnitPrice.Header.FontSize = 10F;
            this.pnlCo2UnitPrice.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlCo2UnitPrice.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlCo2UnitPrice.Header.Text = "||CO2単価||";
            this.pnlCo2UnitPrice.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCo2UnitPrice.Header.Visible = true;
            this.pnlCo2UnitPrice.Header.Width = 280;
            this.pnlCo2UnitPrice.Location = new System.Drawing.Point(0, 320);
            this.pnlCo2UnitPrice.Name = "pnlCo2UnitPrice";
            this.pnlCo2UnitPrice.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
            this.pnlCo2UnitPrice.Size = new System.Drawing.Size(780, 40);
            this.pnlCo2UnitPrice.TabIndex = 68;
            this.pnlCo2UnitPrice.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlCo2UnitPrice.UnderlineVisible = false;
            // 
            // label35
            // 
            this.label35.AutoSize = true;
            this.label35.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlCo2UnitPrice.SetHorizontalDock(this.label35, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label35.Location = new System.Drawing.Point(480, 14);
            this.label35.Name = "label35";
            this.label35.Size = new System.Drawing.Size(89, 13);
            this.label35.TabIndex = 45;
            this.label35.Text = "[JPY/kg-CO2]";
            this.label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCo2UnitPrice.SetVerticalDock(this.label35, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel54
            // 
            this.pnlCo2UnitPrice.SetHorizontalDock(this.panel54, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel54.Location = new System.Drawing.Point(450, 0);
            this.panel54.Name = "panel54";
            this.panel54.Size = new System.Drawing.Size(30, 40);
            this.panel54.TabIndex = 48;
            this.pnlCo2UnitPrice.SetVerticalDock(this.panel54, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // numCo2UnitPrice
            // 
            this.pnlCo2UnitPrice.SetHorizontalDock(this.numCo2UnitPrice, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numCo2UnitPrice.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numCo2UnitPrice.Location = new System.Drawing.Point(300, 9);
            this.numCo2UnitPrice.Name = "numCo2UnitPrice";
            this.numCo2UnitPrice.Size = new System.Drawing.Size(150, 23);
            this.numCo2UnitPrice.TabIndex = 53;
            this.numCo2UnitPrice.Text = "0";
            this.numCo2UnitPrice.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlCo2UnitPrice.SetVerticalDock(this.numCo2UnitPrice, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numCo2UnitPrice.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel34
            // 
            this.linerPanel34.Controls.Add(this.chkCo2CostEnable);
            this.linerPanel34.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel34.Header.FontSize = 10F;
            this.linerPanel34.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel34.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel34.Header.Text = "";
            this.linerPanel34.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel34.Header.Visible = false;
            this.linerPanel34.Header.Width = 150;
            this.linerPanel34.Location = new System.Drawing.Point(0, 280);
            this.linerPanel34.Name = "linerPanel34";
            this.linerPanel34.Size = new System.Drawing.Size(780, 40);
            this.linerPanel34.TabIndex = 67;
            this.linerPanel34.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel34.UnderlineVisible = false;
            // 
            // chkCo2CostEnable
            // 
            this.chkCo2CostEnable.AutoSize = true;
            this.chkCo2CostEnable.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkCo2CostEnable.BackgroundImage")));
            this.chkCo2CostEnable.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkCo2CostEnable.FillColor = System.Drawing.Color.Transparent;
            this.chkCo2CostEnable.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel34.SetHorizontalDock(this.chkCo2CostEnable, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.chkCo2CostEnable.Location = new System.Drawing.Point(0, 10);
            this.chkCo2CostEnable.Name = "chkCo2CostEnable";
            this.chkCo2CostEnable.PressColorRate = 80;
            this.chkCo2CostEnable.Size = new System.Drawing.Size(269, 20);
            this.chkCo2CostEnable.Style = Ralvero.Common.UI.ButtonStyle.SingleButton;
            this.chkCo2CostEnable.TabIndex = 40;
            this.chkCo2CostEnable.Text = "||CO2排出コスト(カーボンプライシング)||";
            this.chkCo2CostEnable.UseVisualStyleBackColor = true;
            this.linerPanel34.SetVerticalDock(this.chkCo2CostEnable, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.chkCo2CostEnable.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlPowerUnitPrice
            // 
            this.pnlPowerUnitPrice.Controls.Add(this.label33);
            this.pnlPowerUnitPrice.Controls.Add(this.panel50);
            this.pnlPowerUnitPrice.Controls.Add(this.numPowerUnitPrice);
            this.pnlPowerUnitPrice.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPowerUnitPrice.Header.FontSize = 10F;
            this.pnlPowerUnitPrice.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlPowerUnitPrice.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlPowerUnitPrice.Header.Text = "||電力単価||";
            this.pnlPowerUnitPrice.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlPowerUnitPrice.Header.Visible = true;
            this.pnlPowerUnitPrice.Header.Width = 280;
            this.pnlPowerUnitPrice.Location = new System.Drawing.Point(0, 240);
            this.pnlPowerUnitPrice.Name = "pnlPowerUnitPrice";
            this.pnlPowerUnitPrice.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
            this.pnlPowerUnitPrice.Size = new System.Drawing.Size(780, 40);
            this.pnlPowerUnitPrice.TabIndex = 64;
            this.pnlPowerUnitPrice.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlPowerUnitPrice.UnderlineVisible = false;
            // 
            // label33
            // 
            this.label33.AutoSize = true;
            this.label33.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlPowerUnitPrice.SetHorizontalDock(this.label33, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label33.Location = new System.Drawing.Point(480, 14);
            this.label33.Name = "label33";
            this.label33.Size = new System.Drawing.Size(68, 13);
            this.label33.TabIndex = 45;
            this.label33.Text = "[JPY/kWh]";
            this.label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlPowerUnitPrice.SetVerticalDock(this.label33, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel50
            // 
            this.pnlPowerUnitPrice.SetHorizontalDock(this.panel50, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel50.Location = new System.Drawing.Point(450, 0);
            this.panel50.Name = "panel50";
            this.panel50.Size = new System.Drawing.Size(30, 40);
            this.panel50.TabIndex = 48;
            this.pnlPowerUnitPrice.SetVerticalDock(this.panel50, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // numPowerUnitPrice
            // 
            this.pnlPowerUnitPrice.SetHorizontalDock(this.numPowerUnitPrice, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numPowerUnitPrice.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numPowerUnitPrice.Location = new System.Drawing.Point(300, 9);
            this.numPowerUnitPrice.Name = "numPowerUnitPrice";
            this.numPowerUnitPrice.Size = new System.Drawing.Size(150, 23);
            this.numPowerUnitPrice.TabIndex = 52;
            this.numPowerUnitPrice.Text = "0";
            this.numPowerUnitPrice.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlPowerUnitPrice.SetVerticalDock(this.numPowerUnitPrice, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numPowerUnitPrice.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel30
            // 
            this.linerPanel30.Controls.Add(this.chkPowerCostEnable);
            this.linerPanel30.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel30.Header.FontSize = 10F;
            this.linerPanel30.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel30.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel30.Header.Text = "";
            this.linerPanel30.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel30.Header.Visible = false;
            this.linerPanel30.Header.Width = 150;
            this.linerPanel30.Location = new System.Drawing.Point(0, 200);
            this.linerPanel30.Name = "linerPanel30";
            this.linerPanel30.Size = new System.Drawing.Size(780, 40);
            this.linerPanel30.TabIndex = 63;
            this.linerPanel30.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel30.UnderlineVisible = false;
            // 
            // chkPowerCostEnable
            // 
            this.chkPowerCostEnable.AutoSize = true;
            this.chkPowerCostEnable.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkPowerCostEnable.BackgroundImage")));
            this.chkPowerCostEnable.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkPowerCostEnable.FillColor = System.Drawing.Color.Transparent;
            this.chkPowerCostEnable.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel30.SetHorizontalDock(this.chkPowerCostEnable, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.chkPowerCostEnable.Location = new System.Drawing.Point(0, 10);
            this.chkPowerCostEnable.Name = "chkPowerCostEnable";
            this.chkPowerCostEnable.PressColorRate = 80;
            this.chkPowerCostEnable.Size = new System.Drawing.Size(121, 20);
            this.chkPowerCostEnable.Style = Ralvero.Common.UI.ButtonStyle.SingleButton;
            this.chkPowerCostEnable.TabIndex = 40;
            this.chkPowerCostEnable.Text = "||電力のコスト||";
            this.chkPowerCostEnable.UseVisualStyleBackColor = true;
            this.linerPanel30.SetVerticalDock(this.chkPowerCostEnable, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.chkPowerCostEnable.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlMachineUnitPrice
            // 
            this.pnlMachineUnitPrice.Controls.Add(this.label32);
            this.pnlMachineUnitPrice.Controls.Add(this.panel45);
            this.pnlMachineUnitPrice.Controls.Add(this.numMachineUnitPrice);
            this.pnlMachineUnitPrice.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMachineUnitPrice.Header.FontSize = 10F;
            this.pnlMachineUnitPrice.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlMachineUnitPrice.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlMachineUnitPrice.Header.Text = "||機械単価（マシンチャージ）||";
            this.pnlMachineUnitPrice.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMachineUnitPrice.Header.Visible = true;
            this.pnlMachineUnitPrice.Header.Width = 280;
            this.pnlMachineUnitPrice.Location = new System.Drawing.Point(0, 160);
            this.pnlMachineUnitPrice.Name = "pnlMachineUnitPrice";
            this.pnlMachineUnitPrice.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
            this.pnlMachineUnitPrice.Size = new System.Drawing.Size(780, 40);
            this.pnlMachineUnitPrice.TabIndex = 62;
            this.pnlMachineUnitPrice.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMachineUnitPrice.UnderlineVisible = false;
            // 
            // label32
            // 
            this.label32.AutoSize = true;
            this.label32.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMachineUnitPrice.SetHorizontalDock(this.label32, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label32.Location = new System.Drawing.Point(480, 14);
            this.label32.Name = "label32";
            this.label32.Size = new System.Drawing.Size(65, 13);
            this.label32.TabIndex = 45;
            this.label32.Text = "[JPY/min]";
            this.label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMachineUnitPrice.SetVerticalDock(this.label32, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel45
            // 
            this.pnlMachineUnitPrice.SetHorizontalDock(this.panel45, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel45.Location = new System.Drawing.Point(450, 0);
            this.panel45.Name = "panel45";
            this.panel45.Size = new System.Drawing.Size(30, 40);
            this.panel45.TabIndex = 48;
            this.pnlMachineUnitPrice.SetVerticalDock(this.panel45, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // numMachineUnitPrice
            // 
            this.pnlMachineUnitPrice.SetHorizontalDock(this.numMachineUnitPrice, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numMachineUnitPrice.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numMachineUnitPrice.Location = new System.Drawing.Point(300, 9);
            this.numMachineUnitPrice.Name = "numMachineUnitPrice";
            this.numMachineUnitPrice.Size = new System.Drawing.Size(150, 23);
            this.numMachineUnitPrice.TabIndex = 51;
            this.numMachineUnitPrice.Text = "0";
            this.numMachineUnitPrice.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlMachineUnitPrice.SetVerticalDock(this.numMachineUnitPrice, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numMachineUnitPrice.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel28
            // 
            this.linerPanel28.Controls.Add(this.chkMachineCostEnable);
            this.linerPanel28.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel28.Header.FontSize = 10F;
            this.linerPanel28.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel28.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel28.Header.Text = "";
            this.linerPanel28.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel28.Header.Visible = false;
            this.linerPanel28.Header.Width = 150;
            this.linerPanel28.Location = new System.Drawing.Point(0, 120);
            this.linerPanel28.Name = "linerPanel28";
            this.linerPanel28.Size = new System.Drawing.Size(780, 40);
            this.linerPanel28.TabIndex = 44;
            this.linerPanel28.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel28.UnderlineVisible = false;
            // 
            // chkMachineCostEnable
            // 
            this.chkMachineCostEnable.AutoSize = true;
            this.chkMachineCostEnable.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkMachineCostEnable.BackgroundImage")));
            this.chkMachineCostEnable.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkMachineCostEnable.FillColor = System.Drawing.Color.Transparent;
            this.chkMachineCostEnable.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel28.SetHorizontalDock(this.chkMachineCostEnable, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.chkMachineCostEnable.Location = new System.Drawing.Point(0, 10);
            this.chkMachineCostEnable.Name = "chkMachineCostEnable";
            this.chkMachineCostEnable.PressColorRate = 80;
            this.chkMachineCostEnable.Size = new System.Drawing.Size(121, 20);
            this.chkMachineCostEnable.Style = Ralvero.Common.UI.ButtonStyle.SingleButton;
            this.chkMachineCostEnable.TabIndex = 40;
            this.chkMachineCostEnable.Text = "||機械のコスト||";
            this.chkMachineCostEnable.UseVisualStyleBackColor = true;
            this.linerPanel28.SetVerticalDock(this.chkMachineCostEnable, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.chkMachineCostEnable.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlHumanWorkUnitPrice
            // 
            this.pnlHumanWorkUnitPrice.Controls.Add(this.label34);
            this.pnlHumanWorkUnitPrice.Controls.Add(this.panel53);
            this.pnlHumanWorkUnitPrice.Controls.Add(this.numHumanWorkUnitPrice);
            this.pnlHumanWorkUnitPrice.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlHumanWorkUnitPrice.Header.FontSize = 10F;
            this.pnlHumanWorkUnitPrice.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlHumanWorkUnitPrice.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlHumanWorkUnitPrice.Header.Text = "||作業単価（マンチャージ）||";
            this.pnlHumanWorkUnitPrice.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlHumanWorkUnitPrice.Header.Visible = true;
            this.pnlHumanWorkUnitPrice.Header.Width = 280;
            this.pnlHumanWorkUnitPrice.Location = new System.Drawing.Point(0, 80);
            this.pnlHumanWorkUnitPrice.Name = "pnlHumanWorkUnitPrice";
            this.pnlHumanWorkUnitPrice.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
            this.pnlHumanWorkUnitPrice.Size = new System.Drawing.Size(780, 40);
            this.pnlHumanWorkUnitPrice.TabIndex = 66;
            this.pnlHumanWorkUnitPrice.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlHumanWorkUnitPrice.UnderlineVisible = false;
            // 
            // label34
            // 
            this.label34.AutoSize = true;
            this.label34.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlHumanWorkUnitPrice.SetHorizontalDock(this.label34, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label34.Location = new System.Drawing.Point(480, 14);
            this.label34.Name = "label34";
            this.label34.Size = new System.Drawing.Size(65, 13);
            this.label34.TabIndex = 45;
            this.label34.Text = "[JPY/min]";
            this.label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlHumanWorkUnitPrice.SetVerticalDock(this.label34, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel53
            // 
            this.pnlHumanWorkUnitPrice.SetHorizontalDock(this.panel53, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel53.Location = new System.Drawing.Point(450, 0);
            this.panel53.Name = "panel53";
            this.panel53.Size = new System.Drawing.Size(30, 40);
            this.panel53.TabIndex = 48;
            this.pnlHumanWorkUnitPrice.SetVerticalDock(this.panel53, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // numHumanWorkUnitPrice
            // 
            this.pnlHumanWorkUnitPrice.SetHorizontalDock(this.numHumanWorkUnitPrice, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numHumanWorkUnitPrice.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numHumanWorkUnitPrice.Location = new System.Drawing.Point(300, 9);
            this.numHumanWorkUnitPrice.Name = "numHumanWorkUnitPrice";
            this.numHumanWorkUnitPrice.Size = new System.Drawing.Size(150, 23);
            this.numHumanWorkUnitPrice.TabIndex = 50;
            this.numHumanWorkUnitPrice.Text = "0";
            this.numHumanWorkUnitPrice.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlHumanWorkUnitPrice.SetVerticalDock(this.numHumanWorkUnitPrice, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numHumanWorkUnitPrice.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel32
            // 
            this.linerPanel32.Controls.Add(this.chkHumanCostEnable);
            this.linerPanel32.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel32.Header.FontSize = 10F;
            this.linerPanel32.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel32.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel32.Header.Text = "";
            this.linerPanel32.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel32.Header.Visible = false;
            this.linerPanel32.Header.Width = 150;
            this.linerPanel32.Location = new System.Drawing.Point(0, 40);
            this.linerPanel32.Name = "linerPanel32";
            this.linerPanel32.Size = new System.Drawing.Size(780, 40);
            this.linerPanel32.TabIndex = 65;
            this.linerPanel32.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel32.UnderlineVisible = false;
            // 
            // chkHumanCostEnable
            // 
            this.chkHumanCostEnable.AutoSize = true;
            this.chkHumanCostEnable.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkHumanCostEnable.BackgroundImage")));
            this.chkHumanCostEnable.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkHumanCostEnable.FillColor = System.Drawing.Color.Transparent;
            this.chkHumanCostEnable.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel32.SetHorizontalDock(this.chkHumanCostEnable, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.chkHumanCostEnable.Location = new System.Drawing.Point(0, 10);
            this.chkHumanCostEnable.Name = "chkHumanCostEnable";
            this.chkHumanCostEnable.PressColorRate = 80;
            this.chkHumanCostEnable.Size = new System.Drawing.Size(137, 20);
            this.chkHumanCostEnable.Style = Ralvero.Common.UI.ButtonStyle.SingleButton;
            this.chkHumanCostEnable.TabIndex = 40;
            this.chkHumanCostEnable.Text = "||人の作業コスト||";
            this.chkHumanCostEnable.UseVisualStyleBackColor = true;
            this.linerPanel32.SetVerticalDock(this.chkHumanCostEnable, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.chkHumanCostEnable.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel27
            // 
            this.linerPanel27.Controls.Add(this.chkToolCostEnable);
            this.linerPanel27.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel27.Header.FontSize = 10F;
            this.linerPanel27.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel27.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel27.Header.Text = "";
            this.linerPanel27.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel27.Header.Visible = false;
            this.linerPanel27.Header.Width = 150;
            this.linerPanel27.Location = new System.Drawing.Point(0, 0);
            this.linerPanel27.Name = "linerPanel27";
            this.linerPanel27.Size = new System.Drawing.Size(780, 40);
            this.linerPanel27.TabIndex = 43;
            this.linerPanel27.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel27.UnderlineVisible = false;
            // 
            // chkToolCostEnable
            // 
            this.chkToolCostEnable.AutoSize = true;
            this.chkToolCostEnable.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkToolCostEnable.BackgroundImage")));
            this.chkToolCostEnable.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkToolCostEnable.FillColor = System.Drawing.Color.Transparent;
            this.chkToolCostEnable.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel27.SetHorizontalDock(this.chkToolCostEnable, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.chkToolCostEnable.Location = new System.Drawing.Point(0, 10);
            this.chkToolCostEnable.Name = "chkToolCostEnable";
            this.chkToolCostEnable.PressColorRate = 80;
            this.chkToolCostEnable.Size = new System.Drawing.Size(121, 20);
            this.chkToolCostEnable.Style = Ralvero.Common.UI.ButtonStyle.SingleButton;
            this.chkToolCostEnable.TabIndex = 40;
            this.chkToolCostEnable.Text = "||工具のコスト||";
            this.chkToolCostEnable.UseVisualStyleBackColor = true;
            this.linerPanel27.SetVerticalDock(this.chkToolCostEnable, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.chkToolCostEnable.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // panel52
            // 
            this.panel52.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel52.Location = new System.Drawing.Point(0, 0);
            this.panel52.Name = "panel52";
            this.panel52.Size = new System.Drawing.Size(20, 400);
            this.panel52.TabIndex = 48;
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 0);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(800, 30);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Style2;
            this.caption2.TabIndex = 57;
            this.caption2.TabStop = false;
            this.caption2.Text = "||目標、採用基準項目の設定||";
            // 
            // pnlShowPriceToMaker
            // 
            this.pnlShowPriceToMaker.AutoSize = true;
            this.pnlShowPriceToMaker.Controls.Add(this.linerPanel2);
            this.pnlShowPriceToMaker.Controls.Add(this.linerPanel3);
            this.pnlShowPriceToMaker.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlShowPriceToMaker.Location = new System.Drawing.Point(0, 80);
            this.pnlShowPriceToMaker.Name = "pnlShowPriceToMaker";
            this.pnlShowPriceToMaker.Size = new System.Drawing.Size(800, 74);
            this.pnlShowPriceToMaker.TabIndex = 4;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.label1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.Header.FontSize = 12F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = true;
            this.linerPanel2.Header.Width = 320;
            this.linerPanel2.Location = new System.Drawing.Point(0, 40);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(800, 34);
            this.linerPanel2.TabIndex = 69;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // label1
            // 
            this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.label1.Location = new System.Drawing.Point(320, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(480, 34);
            this.label1.TabIndex = 3;
            this.label1.Text = "||*工具メーカ側の提案編集時に限り、許可しない場合でも金額は表示されます。||";
            this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.bolShowPriceToMaker);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 12F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "||工具メーカ側での金額閲覧を許可||";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = true;
            this.linerPanel3.Header.Width = 320;
            this.linerPanel3.Location = new System.Drawing.Point(0, 0);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(800, 40);
            this.linerPanel3.TabIndex = 67;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // bolShowPriceToMaker
            // 
            this.bolShowPriceToMaker.FalseText = "||許可しない||";
            this.linerPanel3.SetHorizontalDock(this.bolShowPriceToMaker, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.bolShowPriceToMaker.IsVertical = false;
            this.bolShowPriceToMaker.Location = new System.Drawing.Point(320, 0);
            this.bolShowPriceToMaker.Name = "bolShowPriceToMaker";
            this.bolShowPriceToMaker.ReversArrange = false;
            this.bolShowPriceToMaker.Size = new System.Drawing.Size(480, 40);
            this.bolShowPriceToMaker.Style = Ralvero.Common.UI.BoolBoxStyle.OnOffSwitch;
            this.bolShowPriceToMaker.TabIndex = 1;
            this.bolShowPriceToMaker.TrueText = "||許可する||";
            this.bolShowPriceToMaker.Value = true;
            this.linerPanel3.SetVerticalDock(this.bolShowPriceToMaker, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.bolShowPriceToMaker.ValueChanged += new System.EventHandler(this.ctl_Change);
            // 
            // lblTitleMsg
            // 
            this.lblTitleMsg.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblTitleMsg.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblTitleMsg.Location = new System.Drawing.Point(0, 20);
            this.lblTitleMsg.Name = "lblTitleMsg";
            this.lblTitleMsg.Size = new System.Drawing.Size(800, 60);
            this.lblTitleMsg.TabIndex = 6;
            this.lblTitleMsg.Text = "||コストの情報を入力してください。||";
            this.lblTitleMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(800, 20);
            this.panel5.TabIndex = 5;
            // 
            // btnOk
            // 
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnOk.DisabledImage = null;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOk.Image = global::EvlaTix.ToolConsultingPlugin.Properties.Resources.Ok20;
            this.btnOk.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnOk.Location = new System.Drawing.Point(562, 2);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(160, 36);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.SingleButton;
            this.btnOk.TabIndex = 10;
            this.btnOk.Text = "OK";
            this.btnOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // CostDetailForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(884, 861);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
            this.Name = "CostDetailForm";
            this.Text = "***";
            this.Load += new System.EventHandler(this.CostDetailForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlScroll.ResumeLayout(false);
            this.pnlScroll.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.pnlTargetCostArea.ResumeLayout(false);
            this.pnlTargetCostArea.PerformLayout();
            this.panel34.ResumeLayout(false);
            this.panel34.PerformLayout();
            this.panel35.ResumeLayout(false);
            this.pnlAnnualImproveAmount.ResumeLayout(false);
            this.pnlAnnualImproveAmount.PerformLayout();
            this.linerPanel25.ResumeLayout(false);
            this.linerPanel25.PerformLayout();
            this.pnlTargetTotalCost.ResumeLayout(false);
            this.pnlTargetTotalCost.PerformLayout();
            this.pnlTotalCostArea.ResumeLayout(false);
            this.pnlTotalCostArea.PerformLayout();
            this.panel28.ResumeLayout(false);
            this.panel28.PerformLayout();
            this.panel29.ResumeLayout(false);
            this.pnlRatioToTarget.ResumeLayout(false);
            this.pnlRatioToTarget.PerformLayout();
            this.pnlTotalCost.ResumeLayout(false);
            this.pnlTotalCost.PerformLayout();
            this.pnlCo2CostArea.ResumeLayout(false);
            this.pnlCo2CostArea.PerformLayout();
            this.panel22.ResumeLayout(false);
            this.panel22.PerformLayout();
            this.panel23.ResumeLayout(false);
            this.pnlCo2EmissionsCost.ResumeLayout(false);
            this.pnlCo2EmissionsCost.PerformLayout();
            this.linerPanel20.ResumeLayout(false);
            this.linerPanel20.PerformLayout();
            this.pnlPowerCostArea.ResumeLayout(false);
            this.pnlPowerCostArea.PerformLayout();
            this.panel6.ResumeLayout(false);
            this.panel6.PerformLayout();
            this.panel8.ResumeLayout(false);
            this.pnlPowerCost.ResumeLayout(false);
            this.pnlPowerCost.PerformLayout();
            this.linerPanel16.ResumeLayout(false);
            this.linerPanel16.PerformLayout();
            this.pnlMachineCostArea.ResumeLayout(false);
            this.pnlMachineCostArea.PerformLayout();
            this.panel16.ResumeLayout(false);
            this.panel16.PerformLayout();
            this.panel17.ResumeLayout(false);
            this.pnlMachineCost.ResumeLayout(false);
            this.pnlMachineCost.PerformLayout();
            this.linerPanel14.ResumeLayout(false);
            this.linerPanel14.PerformLayout();
            this.pnlHumanCostArea.ResumeLayout(false);
            this.pnlHumanCostArea.PerformLayout();
            this.panel4.ResumeLayout(false);
            this.panel4.PerformLayout();
            this.panel11.ResumeLayout(false);
            this.pnlHumanWorkCost.ResumeLayout(false);
            this.pnlHumanWorkCost.PerformLayout();
            this.linerPanel18.ResumeLayout(false);
            this.linerPanel18.PerformLayout();
            this.pnlToolCostArea.ResumeLayout(false);
            this.pnlToolCostArea.PerformLayout();
            this.panel41.ResumeLayout(false);
            this.panel41.PerformLayout();
            this.panel42.ResumeLayout(false);
            this.pnlTotalToolCostPerWorkpice.ResumeLayout(false);
            this.pnlTotalToolCostPerWorkpice.PerformLayout();
            this.pnlToolElemEdit.ResumeLayout(false);
            this.pnlToolElemEdit.PerformLayout();
            this.pnlBaseArea.ResumeLayout(false);
            this.pnlBaseArea.PerformLayout();
            this.panel46.ResumeLayout(false);
            this.panel46.PerformLayout();
            this.panel51.ResumeLayout(false);
            this.pnlCo2EmissionStandard.ResumeLayout(false);
            this.pnlCo2EmissionStandard.PerformLayout();
            this.pnlCo2UnitPrice.ResumeLayout(false);
            this.pnlCo2UnitPrice.PerformLayout();
            this.linerPanel34.ResumeLayout(false);
            this.linerPanel34.PerformLayout();
            this.pnlPowerUnitPrice.ResumeLayout(false);
            this.pnlPowerUnitPrice.PerformLayout();
            this.linerPanel30.ResumeLayout(false);
            this.linerPanel30.PerformLayout();
            this.pnlMachineUnitPrice.ResumeLayout(false);
            this.pnlMachineUnitPrice.PerformLayout();
            this.linerPanel28.ResumeLayout(false);
            this.linerPanel28.PerformLayout();
            this.pnlHumanWorkUnitPrice.ResumeLayout(false);
            this.pnlHumanWorkUnitPrice.PerformLayout();
            this.linerPanel32.ResumeLayout(false);
            this.linerPanel32.PerformLayout();
            this.linerPanel27.ResumeLayout(false);
            this.linerPanel27.PerformLayout();
            this.pnlShowPriceToMaker.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.ResumeLayout(false);

        }
        #endregion
    }
}
