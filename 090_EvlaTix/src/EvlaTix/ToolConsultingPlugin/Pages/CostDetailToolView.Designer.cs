namespace EvlaTix.ToolConsultingPlugin.Pages
{
    partial class CostDetailToolView
    {
        /// <summary>必要なデザイナー変数です。</summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>使用中のリソースをすべてクリーンアップします。</summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(CostDetailToolView));
            this.pnlBaseArea = new System.Windows.Forms.Panel();
            this.panel46 = new System.Windows.Forms.Panel();
            this.panel51 = new System.Windows.Forms.Panel();
            this.pnlToolCostPerWorkpice = new Ralvero.Common.UI.LinerPanel();
            this.label8 = new System.Windows.Forms.Label();
            this.panel9 = new System.Windows.Forms.Panel();
            this.lblToolCostPerWorkpice = new System.Windows.Forms.Label();
            this.pnlToolCostSubtotal = new Ralvero.Common.UI.LinerPanel();
            this.label7 = new System.Windows.Forms.Label();
            this.panel8 = new System.Windows.Forms.Panel();
            this.lblToolCostSubtotal = new System.Windows.Forms.Label();
            this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
            this.label6 = new System.Windows.Forms.Label();
            this.panel7 = new System.Windows.Forms.Panel();
            this.lblNumberOfTotalCanMachineProcess = new System.Windows.Forms.Label();
            this.pnlSaleOrDisposeCost = new Ralvero.Common.UI.LinerPanel();
            this.label35 = new System.Windows.Forms.Label();
            this.panel54 = new System.Windows.Forms.Panel();
            this.numSaleOrDisposeCost = new Ralvero.Common.UI.NumericBox();
            this.linerPanel34 = new Ralvero.Common.UI.LinerPanel();
            this.pnlRecoatingArea = new System.Windows.Forms.Panel();
            this.pnlRecoatingUnitPrice = new Ralvero.Common.UI.LinerPanel();
            this.label5 = new System.Windows.Forms.Label();
            this.panel6 = new System.Windows.Forms.Panel();
            this.numRecoatingUnitPrice = new Ralvero.Common.UI.NumericBox();
            this.linerPanel31 = new Ralvero.Common.UI.LinerPanel();
            this.bolRecoatingInhouse = new Ralvero.Common.UI.BoolBox();
            this.linerPanel30 = new Ralvero.Common.UI.LinerPanel();
            this.pnlRegrindingArea = new System.Windows.Forms.Panel();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.label3 = new System.Windows.Forms.Label();
            this.panel4 = new System.Windows.Forms.Panel();
            this.numNumberOfCanBeRegrinding = new Ralvero.Common.UI.NumericBox();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.numRegrindingLifeSpan = new Ralvero.Common.UI.NumericBox();
            this.pnlRegrindingUnitPrice = new Ralvero.Common.UI.LinerPanel();
            this.label1 = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.numRegrindingUnitPrice = new Ralvero.Common.UI.NumericBox();
            this.linerPanel29 = new Ralvero.Common.UI.LinerPanel();
            this.bolRegrindingInhouse = new Ralvero.Common.UI.BoolBox();
            this.linerPanel28 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.label4 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.numNumberOfCorners = new Ralvero.Common.UI.NumericBox();
            this.linerPanel13 = new Ralvero.Common.UI.LinerPanel();
            this.label10 = new System.Windows.Forms.Label();
            this.panel11 = new System.Windows.Forms.Panel();
            this.numNewToolsLifeSpan = new Ralvero.Common.UI.NumericBox();
            this.pnlNewToolsUnitPrice = new Ralvero.Common.UI.LinerPanel();
            this.label9 = new System.Windows.Forms.Label();
            this.panel10 = new System.Windows.Forms.Panel();
            this.numNewToolsUnitPrice = new Ralvero.Common.UI.NumericBox();
            this.pnlInsertTime = new Ralvero.Common.UI.LinerPanel();
            this.label34 = new System.Windows.Forms.Label();
            this.panel53 = new System.Windows.Forms.Panel();
            this.numInsertTime = new Ralvero.Common.UI.NumericBox();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.txtModel = new System.Windows.Forms.TextBox();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.txtMaker = new System.Windows.Forms.TextBox();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel14 = new System.Windows.Forms.Panel();
            this.panel13 = new System.Windows.Forms.Panel();
            this.panel12 = new System.Windows.Forms.Panel();
            this.chkSaleOrDisposeCostEnable = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.chkRecoatingEnable = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.chkRegrindingEnable = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.btnItemType = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlBaseArea.SuspendLayout();
            this.panel46.SuspendLayout();
            this.panel51.SuspendLayout();
            this.pnlToolCostPerWorkpice.SuspendLayout();
            this.pnlToolCostSubtotal.SuspendLayout();
            this.linerPanel10.SuspendLayout();
            this.pnlSaleOrDisposeCost.SuspendLayout();
            this.linerPanel34.SuspendLayout();
            this.pnlRecoatingArea.SuspendLayout();
            this.pnlRecoatingUnitPrice.SuspendLayout();
            this.linerPanel31.SuspendLayout();
            this.linerPanel30.SuspendLayout();
            this.pnlRegrindingArea.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.pnlRegrindingUnitPrice.SuspendLayout();
            this.linerPanel29.SuspendLayout();
            this.linerPanel28.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.linerPanel13.SuspendLayout();
            this.pnlNewToolsUnitPrice.SuspendLayout();
            this.pnlInsertTime.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlBaseArea
            // 
            this.pnlBaseArea.AutoSize = true;
            this.pnlBaseArea.Controls.Add(this.panel46);
            this.pnlBaseArea.Controls.Add(this.panel1);
            this.pnlBaseArea.Controls.Add(this.panel14);
            this.pnlBaseArea.Controls.Add(this.panel13);
            this.pnlBaseArea.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlBaseArea.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlBaseArea.Location = new System.Drawing.Point(0, 1);
            this.pnlBaseArea.Name = "pnlBaseArea";
            this.pnlBaseArea.Size = new System.Drawing.Size(800, 820);
            this.pnlBaseArea.TabIndex = 67;
            // 
            // panel46
            // 
            this.panel46.AutoSize = true;
            this.panel46.Controls.Add(this.panel51);
            this.panel46.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel46.Location = new System.Drawing.Point(10, 10);
            this.panel46.Name = "panel46";
            this.panel46.Size = new System.Drawing.Size(790, 800);
            this.panel46.TabIndex = 58;
            // 
            // panel51
            // 
            this.panel51.AutoSize = true;
            this.panel51.Controls.Add(this.pnlToolCostPerWorkpice);
            this.panel51.Controls.Add(this.pnlToolCostSubtotal);
            this.panel51.Controls.Add(this.linerPanel10);
            this.panel51.Controls.Add(this.pnlSaleOrDisposeCost);
            this.panel51.Controls.Add(this.linerPanel34);
            this.panel51.Controls.Add(this.pnlRecoatingArea);
            this.panel51.Controls.Add(this.linerPanel30);
            this.panel51.Controls.Add(this.pnlRegrindingArea);
            this.panel51.Controls.Add(this.linerPanel28);
            this.panel51.Controls.Add(this.linerPanel5);
            this.panel51.Controls.Add(this.linerPanel13);
            this.panel51.Controls.Add(this.pnlNewToolsUnitPrice);
            this.panel51.Controls.Add(this.pnlInsertTime);
            this.panel51.Controls.Add(this.linerPanel3);
            this.panel51.Controls.Add(this.linerPanel2);
            this.panel51.Controls.Add(this.linerPanel1);
            this.panel51.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel51.Location = new System.Drawing.Point(0, 0);
            this.panel51.Name = "panel51";
            this.panel51.Size = new System.Drawing.Size(790, 800);
            this.panel51.TabIndex = 63;
            // 
            // pnlToolCostPerWorkpice
            // 
            this.pnlToolCostPerWorkpice.Controls.Add(this.label8);
            this.pnlToolCostPerWorkpice.Controls.Add(this.panel9);
            this.pnlToolCostPerWorkpice.Controls.Add(this.lblToolCostPerWorkpice);
            this.pnlToolCostPerWorkpice.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlToolCostPerWorkpice.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlToolCostPerWorkpice.Header.FontSize = 10F;
            this.pnlToolCostPerWorkpice.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlToolCostPerWorkpice.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlToolCostPerWorkpice.Header.Text = "||1ワークあたりの要素別工具コスト||";
            this.pnlToolCostPerWorkpice.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlToolCostPerWorkpice.Header.Visible = true;
            this.pnlToolCostPerWorkpice.Header.Width = 290;
            this.pnlToolCostPerWorkpice.Location = new System.Drawing.Point(0, 760);
            this.pnlToolCostPerWorkpice.Name = "pnlToolCostPerWorkpice";
            this.pnlToolCostPerWorkpice.Size = new System.Drawing.Size(790, 40);
            this.pnlToolCostPerWorkpice.TabIndex = 80;
            this.pnlToolCostPerWorkpice.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlToolCostPerWorkpice.UnderlineVisible = false;
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlToolCostPerWorkpice.SetHorizontalDock(this.label8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label8.Location = new System.Drawing.Point(470, 14);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(77, 13);
            this.label8.TabIndex = 45;
            this.label8.Text = "[JPY/part]";
            this.label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlToolCostPerWorkpice.SetVerticalDock(this.label8, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel9
            // 
            this.pnlToolCostPerWorkpice.SetHorizontalDock(this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel9.Location = new System.Drawing.Point(440, 0);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(30, 40);
            this.panel9.TabIndex = 48;
            this.pnlToolCostPerWorkpice.SetVerticalDock(this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblToolCostPerWorkpice
            // 
            this.lblToolCostPerWorkpice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblToolCostPerWorkpice.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlToolCostPerWorkpice.SetHorizontalDock(this.lblToolCostPerWorkpice, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblToolCostPerWorkpice.Location = new System.Drawing.Point(290, 7);
            this.lblToolCostPerWorkpice.Name = "lblToolCostPerWorkpice";
            this.lblToolCostPerWorkpice.Size = new System.Drawing.Size(150, 27);
            this.lblToolCostPerWorkpice.TabIndex = 62;
            this.lblToolCostPerWorkpice.Text = "***";
            this.lblToolCostPerWorkpice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlToolCostPerWorkpice.SetVerticalDock(this.lblToolCostPerWorkpice, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // pnlToolCostSubtotal
            // 
            this.pnlToolCostSubtotal.Controls.Add(this.label7);
            this.pnlToolCostSubtotal.Controls.Add(this.panel8);
            this.pnlToolCostSubtotal.Controls.Add(this.lblToolCostSubtotal);
            this.pnlToolCostSubtotal.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlToolCostSubtotal.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlToolCostSubtotal.Header.FontSize = 10F;
            this.pnlToolCostSubtotal.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlToolCostSubtotal.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlToolCostSubtotal.Header.Text = "||工具費小計||";
            this.pnlToolCostSubtotal.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlToolCostSubtotal.Header.Visible = true;
            this.pnlToolCostSubtotal.Header.Width = 290;
            this.pnlToolCostSubtotal.Location = new System.Drawing.Point(0, 720);
            this.pnlToolCostSubtotal.Name = "pnlToolCostSubtotal";
            this.pnlToolCostSubtotal.Size = new System.Drawing.Size(790, 40);
            this.pnlToolCostSubtotal.TabIndex = 79;
            this.pnlToolCostSubtotal.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlToolCostSubtotal.UnderlineVisible = false;
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlToolCostSubtotal.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label7.Location = new System.Drawing.Point(470, 14);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(66, 13);
            this.label7.TabIndex = 45;
            this.label7.Text = "[JPY/pc]";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlToolCostSubtotal.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel8
            // 
            this.pnlToolCostSubtotal.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel8.Location = new System.Drawing.Point(440, 0);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(30, 40);
            this.panel8.TabIndex = 48;
            this.pnlToolCostSubtotal.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblToolCostSubtotal
            // 
            this.lblToolCostSubtotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblToolCostSubtotal.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlToolCostSubtotal.SetHorizontalDock(this.lblToolCostSubtotal, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblToolCostSubtotal.Location = new System.Drawing.Point(290, 7);
            this.lblToolCostSubtotal.Name = "lblToolCostSubtotal";
            this.lblToolCostSubtotal.Size = new System.Drawing.Size(150, 27);
            this.lblToolCostSubtotal.TabIndex = 61;
            this.lblToolCostSubtotal.Text = "***";
            this.lblToolCostSubtotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlToolCostSubtotal.SetVerticalDock(this.lblToolCostSubtotal, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel10
            // 
            this.linerPanel10.Controls.Add(this.label6);
            this.linerPanel10.Controls.Add(this.panel7);
            this.linerPanel10.Controls.Add(this.lblNumberOfTotalCanMachineProcess);
            this.linerPanel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel10.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel10.Header.FontSize = 10F;
            this.linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel10.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel10.Header.Text = "||総加工可能数||";
            this.linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.Header.Visible = true;
            this.linerPanel10.Header.Width = 290;
            this.linerPanel10.Location = new System.Drawing.Point(0, 680);
            this.linerPanel10.Name = "linerPanel10";
            this.linerPanel10.Size = new System.Drawing.Size(790, 40);
            this.linerPanel10.TabIndex = 78;
            this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel10.UnderlineVisible = false;
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel10.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label6.Location = new System.Drawing.Point(470, 14);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(66, 13);
            this.label6.TabIndex = 45;
            this.label6.Text = "[part/pc]";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel7
            // 
            this.linerPanel10.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel7.Location = new System.Drawing.Point(440, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(30, 40);
            this.panel7.TabIndex = 48;
            this.linerPanel10.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblNumberOfTotalCanMachineProcess
            // 
            this.lblNumberOfTotalCanMachineProcess.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblNumberOfTotalCanMachineProcess.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel10.SetHorizontalDock(this.lblNumberOfTotalCanMachineProcess, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblNumberOfTotalCanMachineProcess.Location = new System.Drawing.Point(290, 7);
            this.lblNumberOfTotalCanMachineProcess.Name = "lblNumberOfTotalCanMachineProcess";
            this.lblNumberOfTotalCanMachineProcess.Size = new System.Drawing.Size(150, 27);
            this.lblNumberOfTotalCanMachineProcess.TabIndex = 60;
            this.lblNumberOfTotalCanMachineProcess.Text = "***";
            this.lblNumberOfTotalCanMachineProcess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.SetVerticalDock(this.lblNumberOfTotalCanMachineProcess, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // pnlSaleOrDisposeCost
            // 
            this.pnlSaleOrDisposeCost.Controls.Add(this.label35);
            this.pnlSaleOrDisposeCost.Controls.Add(this.panel54);
            this.pnlSaleOrDisposeCost.Controls.Add(this.numSaleOrDisposeCost);
            this.pnlSaleOrDisposeCost.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSaleOrDisposeCost.Header.FontSize = 10F;
            this.pnlSaleOrDisposeCost.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlSaleOrDisposeCost.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlSaleOrDisposeCost.Header.Text = "||売却益(プラス値), 処分コスト(マイナス値）||";
            this.pnlSaleOrDisposeCost.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlSaleOrDisposeCost.Header.Visible = true;
            this.pnlSaleOrDisposeCost.Header.Width = 270;
            this.pnlSaleOrDisposeCost.Location = new System.Drawing.Point(0, 640);
            this.pnlSaleOrDisposeCost.Name = "pnlSaleOrDisposeCost";
            this.pnlSaleOrDisposeCost.Padding = new System.Windows.Forms.Padding(20, 0, 0, 1);
            this.pnlSaleOrDisposeCost.Size = new System.Drawing.Size(790, 40);
            this.pnlSaleOrDisposeCost.TabIndex = 68;
            this.pnlSaleOrDisposeCost.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlSaleOrDisposeCost.UnderlineVisible = false;
            // 
            // label35
            // 
            this.label35.AutoSize = true;
            this.label35.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlSaleOrDisposeCost.SetHorizontalDock(this.label35, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label35.Location = new System.Drawing.Point(470, 13);
            this.label35.Name = "label35";
            this.label35.Size = new System.Drawing.Size(58, 13);
            this.label35.TabIndex = 45;
            this.label35.Text = "[JPY/pc]";
            this.label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlSaleOrDisposeCost.SetVerticalDock(this.label35, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel54
            // 
            this.pnlSaleOrDisposeCost.SetHorizontalDock(this.panel54, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel54.Location = new System.Drawing.Point(440, 0);
            this.panel54.Name = "panel54";
            this.panel54.Size = new System.Drawing.Size(30, 39);
            this.panel54.TabIndex = 48;
            this.pnlSaleOrDisposeCost.SetVerticalDock(this.panel54, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numSaleOrDisposeCost
            // 
            this.pnlSaleOrDisposeCost.SetHorizontalDock(this.numSaleOrDisposeCost, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numSaleOrDisposeCost.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numSaleOrDisposeCost.Location = new System.Drawing.Point(290, 8);
            this.numSaleOrDisposeCost.Name = "numSaleOrDisposeCost";
            this.numSaleOrDisposeCost.Size = new System.Drawing.Size(150, 23);
            this.numSaleOrDisposeCost.TabIndex = 59;
            this.numSaleOrDisposeCost.Text = "0";
            this.numSaleOrDisposeCost.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.pnlSaleOrDisposeCost.SetVerticalDock(this.numSaleOrDisposeCost, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numSaleOrDisposeCost.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel34
            // 
            this.linerPanel34.Controls.Add(this.chkSaleOrDisposeCostEnable);
            this.linerPanel34.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel34.Header.FontSize = 10F;
            this.linerPanel34.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel34.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel34.Header.Text = "";
            this.linerPanel34.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel34.Header.Visible = false;
            this.linerPanel34.Header.Width = 150;
            this.linerPanel34.Location = new System.Drawing.Point(0, 600);
            this.linerPanel34.Name = "linerPanel34";
            this.linerPanel34.Size = new System.Drawing.Size(790, 40);
            this.linerPanel34.TabIndex = 67;
            this.linerPanel34.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel34.UnderlineVisible = false;
            // 
            // pnlRecoatingArea
            // 
            this.pnlRecoatingArea.AutoSize = true;
            this.pnlRecoatingArea.Controls.Add(this.pnlRecoatingUnitPrice);
            this.pnlRecoatingArea.Controls.Add(this.linerPanel31);
            this.pnlRecoatingArea.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlRecoatingArea.Location = new System.Drawing.Point(0, 520);
            this.pnlRecoatingArea.Name = "pnlRecoatingArea";
            this.pnlRecoatingArea.Size = new System.Drawing.Size(790, 80);
            this.pnlRecoatingArea.TabIndex = 85;
            // 
            // pnlRecoatingUnitPrice
            // 
            this.pnlRecoatingUnitPrice.Controls.Add(this.label5);
            this.pnlRecoatingUnitPrice.Controls.Add(this.panel6);
            this.pnlRecoatingUnitPrice.Controls.Add(this.numRecoatingUnitPrice);
            this.pnlRecoatingUnitPrice.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlRecoatingUnitPrice.Header.FontSize = 10F;
            this.pnlRecoatingUnitPrice.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlRecoatingUnitPrice.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlRecoatingUnitPrice.Header.Text = "||再コーティング単価||";
            this.pnlRecoatingUnitPrice.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlRecoatingUnitPrice.Header.Visible = true;
            this.pnlRecoatingUnitPrice.Header.Width = 270;
            this.pnlRecoatingUnitPrice.Location = new System.Drawing.Point(0, 40);
            this.pnlRecoatingUnitPrice.Name = "pnlRecoatingUnitPrice";
            this.pnlRecoatingUnitPrice.Padding = new System.Windows.Forms.Padding(20, 0, 0, 1);
            this.pnlRecoatingUnitPrice.Size = new System.Drawing.Size(790, 40);
            this.pnlRecoatingUnitPrice.TabIndex = 77;
            this.pnlRecoatingUnitPrice.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlRecoatingUnitPrice.UnderlineVisible = false;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlRecoatingUnitPrice.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label5.Location = new System.Drawing.Point(470, 13);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(70, 13);
            this.label5.TabIndex = 45;
            this.label5.Text = "[JPY/time]";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlRecoatingUnitPrice.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel6
            // 
            this.pnlRecoatingUnitPrice.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel6.Location = new System.Drawing.Point(440, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(30, 39);
            this.panel6.TabIndex = 48;
            this.pnlRecoatingUnitPrice.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numRecoatingUnitPrice
            // 
            this.pnlRecoatingUnitPrice.SetHorizontalDock(this.numRecoatingUnitPrice, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numRecoatingUnitPrice.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numRecoatingUnitPrice.Location = new System.Drawing.Point(290, 8);
            this.numRecoatingUnitPrice.Name = "numRecoatingUnitPrice";
            this.numRecoatingUnitPrice.Size = new System.Drawing.Size(150, 23);
            this.numRecoatingUnitPrice.TabIndex = 58;
            this.numRecoatingUnitPrice.Text = "0";
            this.numRecoatingUnitPrice.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.pnlRecoatingUnitPrice.SetVerticalDock(this.numRecoatingUnitPrice, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numRecoatingUnitPrice.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel31
            // 
            this.linerPanel31.Controls.Add(this.bolRecoatingInhouse);
            this.linerPanel31.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel31.Header.FontSize = 10F;
            this.linerPanel31.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel31.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel31.Header.Text = "||社内/メーカ再コーティング||";
            this.linerPanel31.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel31.Header.Visible = true;
            this.linerPanel31.Header.Width = 270;
            this.linerPanel31.Location = new System.Drawing.Point(0, 0);
            this.linerPanel31.Name = "linerPanel31";
            this.linerPanel31.Padding = new System.Windows.Forms.Padding(20, 0, 0, 1);
            this.linerPanel31.Size = new System.Drawing.Size(790, 40);
            this.linerPanel31.TabIndex = 64;
            this.linerPanel31.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel31.UnderlineVisible = false;
            // 
            // bolRecoatingInhouse
            // 
            this.bolRecoatingInhouse.FalseText = "||メーカ||";
            this.linerPanel31.SetHorizontalDock(this.bolRecoatingInhouse, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolRecoatingInhouse.IsVertical = false;
            this.bolRecoatingInhouse.Location = new System.Drawing.Point(290, 0);
            this.bolRecoatingInhouse.Name = "bolRecoatingInhouse";
            this.bolRecoatingInhouse.ReversArrange = false;
            this.bolRecoatingInhouse.Size = new System.Drawing.Size(490, 39);
            this.bolRecoatingInhouse.Style = Ralvero.Common.UI.BoolBoxStyle.RadioButton;
            this.bolRecoatingInhouse.TabIndex = 51;
            this.bolRecoatingInhouse.TrueText = "||社内||";
            this.bolRecoatingInhouse.Value = true;
            this.linerPanel31.SetVerticalDock(this.bolRecoatingInhouse, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.bolRecoatingInhouse.ValueChanged += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel30
            // 
            this.linerPanel30.Controls.Add(this.chkRecoatingEnable);
            this.linerPanel30.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel30.Header.FontSize = 10F;
            this.linerPanel30.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel30.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel30.Header.Text = "";
            this.linerPanel30.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel30.Header.Visible = false;
            this.linerPanel30.Header.Width = 150;
            this.linerPanel30.Location = new System.Drawing.Point(0, 480);
            this.linerPanel30.Name = "linerPanel30";
            this.linerPanel30.Size = new System.Drawing.Size(790, 40);
            this.linerPanel30.TabIndex = 63;
            this.linerPanel30.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel30.UnderlineVisible = false;
            // 
            // pnlRegrindingArea
            // 
            this.pnlRegrindingArea.AutoSize = true;
            this.pnlRegrindingArea.Controls.Add(this.linerPanel8);
            this.pnlRegrindingArea.Controls.Add(this.linerPanel7);
            this.pnlRegrindingArea.Controls.Add(this.pnlRegrindingUnitPrice);
            this.pnlRegrindingArea.Controls.Add(this.linerPanel29);
            this.pnlRegrindingArea.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlRegrindingArea.Location = new System.Drawing.Point(0, 320);
            this.pnlRegrindingArea.Name = "pnlRegrindingArea";
            this.pnlRegrindingArea.Size = new System.Drawing.Size(790, 160);
            this.pnlRegrindingArea.TabIndex = 84;
            // 
            // linerPanel8
            // 
            this.linerPanel8.Controls.Add(this.label3);
            this.linerPanel8.Controls.Add(this.panel4);
            this.linerPanel8.Controls.Add(this.numNumberOfCanBeRegrinding);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel8.Header.FontSize = 10F;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "||再研磨可能回数||";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = true;
            this.linerPanel8.Header.Width = 270;
            this.linerPanel8.Location = new System.Drawing.Point(0, 120);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Padding = new System.Windows.Forms.Padding(20, 0, 0, 1);
            this.linerPanel8.Size = new System.Drawing.Size(790, 40);
            this.linerPanel8.TabIndex = 76;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel8.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(470, 13);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(60, 13);
            this.label3.TabIndex = 45;
            this.label3.Text = "[time/pc]";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel4
            // 
            this.linerPanel8.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel4.Location = new System.Drawing.Point(440, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(30, 39);
            this.panel4.TabIndex = 48;
            this.linerPanel8.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numNumberOfCanBeRegrinding
            // 
            this.linerPanel8.SetHorizontalDock(this.numNumberOfCanBeRegrinding, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numNumberOfCanBeRegrinding.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numNumberOfCanBeRegrinding.Location = new System.Drawing.Point(290, 8);
            this.numNumberOfCanBeRegrinding.Name = "numNumberOfCanBeRegrinding";
            this.numNumberOfCanBeRegrinding.Size = new System.Drawing.Size(150, 23);
            this.numNumberOfCanBeRegrinding.TabIndex = 57;
            this.numNumberOfCanBeRegrinding.Text = "0";
            this.numNumberOfCanBeRegrinding.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.linerPanel8.SetVerticalDock(this.numNumberOfCanBeRegrinding, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numNumberOfCanBeRegrinding.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.label2);
            this.linerPanel7.Controls.Add(this.panel3);
            this.linerPanel7.Controls.Add(this.numRegrindingLifeSpan);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel7.Header.FontSize = 10F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "||再研磨品の寿命||";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = true;
            this.linerPanel7.Header.Width = 270;
            this.linerPanel7.Location = new System.Drawing.Point(0, 80);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
            this.linerPanel7.Size = new System.Drawing.Size(790, 40);
            this.linerPanel7.TabIndex = 75;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel7.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(470, 14);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(57, 13);
            this.label2.TabIndex = 45;
            this.label2.Text = "[part/pc]";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel3
            // 
            this.linerPanel7.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(440, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(30, 40);
            this.panel3.TabIndex = 48;
            this.linerPanel7.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numRegrindingLifeSpan
            // 
            this.linerPanel7.SetHorizontalDock(this.numRegrindingLifeSpan, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numRegrindingLifeSpan.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numRegrindingLifeSpan.Location = new System.Drawing.Point(290, 9);
            this.numRegrindingLifeSpan.Name = "numRegrindingLifeSpan";
            this.numRegrindingLifeSpan.Size = new System.Drawing.Size(150, 23);
            this.numRegrindingLifeSpan.TabIndex = 56;
            this.numRegrindingLifeSpan.Text = "0";
            this.numRegrindingLifeSpan.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.linerPanel7.SetVerticalDock(this.numRegrindingLifeSpan, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numRegrindingLifeSpan.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // pnlRegrindingUnitPrice
            // 
            this.pnlRegrindingUnitPrice.Controls.Add(this.label1);
            this.pnlRegrindingUnitPrice.Controls.Add(this.panel2);
            this.pnlRegrindingUnitPrice.Controls.Add(this.numRegrindingUnitPrice);
            this.pnlRegrindingUnitPrice.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlRegrindingUnitPrice.Header.FontSize = 10F;
            this.pnlRegrindingUnitPrice.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlRegrindingUnitPrice.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlRegrindingUnitPrice.Header.Text = "||再研磨単価||";
            this.pnlRegrindingUnitPrice.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlRegrindingUnitPrice.Header.Visible = true;
            this.pnlRegrindingUnitPrice.Header.Width = 270;
            this.pnlRegrindingUnitPrice.Location = new System.Drawing.Point(0, 40);
            this.pnlRegrindingUnitPrice.Name = "pnlRegrindingUnitPrice";
            this.pnlRegrindingUnitPrice.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
            this.pnlRegrindingUnitPrice.Size = new System.Drawing.Size(790, 40);
            this.pnlRegrindingUnitPrice.TabIndex = 74;
            this.pnlRegrindingUnitPrice.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlRegrindingUnitPrice.UnderlineVisible = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlRegrindingUnitPrice.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(470, 14);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(70, 13);
            this.label1.TabIndex = 45;
            this.label1.Text = "[JPY/time]";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlRegrindingUnitPrice.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel2
            // 
            this.pnlRegrindingUnitPrice.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(440, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(30, 40);
            this.panel2.TabIndex = 48;
            this.pnlRegrindingUnitPrice.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numRegrindingUnitPrice
            // 
            this.pnlRegrindingUnitPrice.SetHorizontalDock(this.numRegrindingUnitPrice, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numRegrindingUnitPrice.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numRegrindingUnitPrice.Location = new System.Drawing.Point(290, 9);
            this.numRegrindingUnitPrice.Name = "numRegrindingUnitPrice";
            this.numRegrindingUnitPrice.Size = new System.Drawing.Size(150, 23);
            this.numRegrindingUnitPrice.TabIndex = 55;
            this.numRegrindingUnitPrice.Text = "0";
            this.numRegrindingUnitPrice.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.pnlRegrindingUnitPrice.SetVerticalDock(this.numRegrindingUnitPrice, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numRegrindingUnitPrice.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel29
            // 
            this.linerPanel29.Controls.Add(this.bolRegrindingInhouse);
            this.linerPanel29.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel29.Header.FontSize = 10F;
            this.linerPanel29.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel29.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel29.Header.Text = "||社内/メーカ再研磨||";
            this.linerPanel29.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel29.Header.Visible = true;
            this.linerPanel29.Header.Width = 270;
            this.linerPanel29.Location = new System.Drawing.Point(0, 0);
            this.linerPanel29.Name = "linerPanel29";
            this.linerPanel29.Padding = new System.Windows.Forms.Padding(20, 0, 0, 1);
            this.linerPanel29.Size = new System.Drawing.Size(790, 40);
            this.linerPanel29.TabIndex = 62;
            this.linerPanel29.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel29.UnderlineVisible = false;
            // 
            // bolRegrindingInhouse
            // 
            this.bolRegrindingInhouse.FalseText = "||メーカ||";
            this.linerPanel29.SetHorizontalDock(this.bolRegrindingInhouse, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.bolRegrindingInhouse.IsVertical = false;
            this.bolRegrindingInhouse.Location = new System.Drawing.Point(290, 0);
            this.bolRegrindingInhouse.Name = "bolRegrindingInhouse";
            this.bolRegrindingInhouse.ReversArrange = false;
            this.bolRegrindingInhouse.Size = new System.Drawing.Size(500, 39);
            this.bolRegrindingInhouse.Style = Ralvero.Common.UI.BoolBoxStyle.RadioButton;
            this.bolRegrindingInhouse.TabIndex = 50;
            this.bolRegrindingInhouse.TrueText = "||社内||";
            this.bolRegrindingInhouse.Value = true;
            this.linerPanel29.SetVerticalDock(this.bolRegrindingInhouse, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.bolRegrindingInhouse.ValueChanged += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel28
            // 
            this.linerPanel28.Controls.Add(this.chkRegrindingEnable);
            this.linerPanel28.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel28.Header.FontSize = 10F;
            this.linerPanel28.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel28.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel28.Header.Text = "";
            this.linerPanel28.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel28.Header.Visible = false;
            this.linerPanel28.Header.Width = 150;
            this.linerPanel28.Location = new System.Drawing.Point(0, 280);
            this.linerPanel28.Name = "linerPanel28";
            this.linerPanel28.Size = new System.Drawing.Size(790, 40);
            this.linerPanel28.TabIndex = 44;
            this.linerPanel28.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel28.UnderlineVisible = false;
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.label4);
            this.linerPanel5.Controls.Add(this.panel5);
            this.linerPanel5.Controls.Add(this.numNumberOfCorners);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 10F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "||コーナ数(corner/insert)||";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = true;
            this.linerPanel5.Header.Width = 290;
            this.linerPanel5.Location = new System.Drawing.Point(0, 240);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(790, 40);
            this.linerPanel5.TabIndex = 73;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel5.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(470, 14);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(48, 13);
            this.label4.TabIndex = 45;
            this.label4.Text = "[pc/pc]";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel5
            // 
            this.linerPanel5.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel5.Location = new System.Drawing.Point(440, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(30, 40);
            this.panel5.TabIndex = 48;
            this.linerPanel5.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numNumberOfCorners
            // 
            this.linerPanel5.SetHorizontalDock(this.numNumberOfCorners, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numNumberOfCorners.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numNumberOfCorners.Location = new System.Drawing.Point(290, 9);
            this.numNumberOfCorners.Name = "numNumberOfCorners";
            this.numNumberOfCorners.Size = new System.Drawing.Size(150, 23);
            this.numNumberOfCorners.TabIndex = 54;
            this.numNumberOfCorners.Text = "0";
            this.numNumberOfCorners.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.linerPanel5.SetVerticalDock(this.numNumberOfCorners, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numNumberOfCorners.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel13
            // 
            this.linerPanel13.Controls.Add(this.label10);
            this.linerPanel13.Controls.Add(this.panel11);
            this.linerPanel13.Controls.Add(this.numNewToolsLifeSpan);
            this.linerPanel13.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel13.Header.FontSize = 10F;
            this.linerPanel13.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel13.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel13.Header.Text = "||新品寿命||";
            this.linerPanel13.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel13.Header.Visible = true;
            this.linerPanel13.Header.Width = 290;
            this.linerPanel13.Location = new System.Drawing.Point(0, 200);
            this.linerPanel13.Name = "linerPanel13";
            this.linerPanel13.Size = new System.Drawing.Size(790, 40);
            this.linerPanel13.TabIndex = 82;
            this.linerPanel13.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel13.UnderlineVisible = false;
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel13.SetHorizontalDock(this.label10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label10.Location = new System.Drawing.Point(470, 14);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(57, 13);
            this.label10.TabIndex = 45;
            this.label10.Text = "[part/pc]";
            this.label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel13.SetVerticalDock(this.label10, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel11
            // 
            this.linerPanel13.SetHorizontalDock(this.panel11, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel11.Location = new System.Drawing.Point(440, 0);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(30, 40);
            this.panel11.TabIndex = 48;
            this.linerPanel13.SetVerticalDock(this.panel11, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numNewToolsLifeSpan
            // 
            this.linerPanel13.SetHorizontalDock(this.numNewToolsLifeSpan, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numNewToolsLifeSpan.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numNewToolsLifeSpan.Location = new System.Drawing.Point(290, 9);
            this.numNewToolsLifeSpan.Name = "numNewToolsLifeSpan";
            this.numNewToolsLifeSpan.Size = new System.Drawing.Size(150, 23);
            this.numNewToolsLifeSpan.TabIndex = 53;
            this.numNewToolsLifeSpan.Text = "0";
            this.numNewToolsLifeSpan.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.linerPanel13.SetVerticalDock(this.numNewToolsLifeSpan, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numNewToolsLifeSpan.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // pnlNewToolsUnitPrice
            // 
            this.pnlNewToolsUnitPrice.Controls.Add(this.label9);
            this.pnlNewToolsUnitPrice.Controls.Add(this.panel10);
            this.pnlNewToolsUnitPrice.Controls.Add(this.numNewToolsUnitPrice);
            this.pnlNewToolsUnitPrice.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlNewToolsUnitPrice.Header.FontSize = 10F;
            this.pnlNewToolsUnitPrice.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlNewToolsUnitPrice.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlNewToolsUnitPrice.Header.Text = "||新品単価(インサート数考慮した合計額)||";
            this.pnlNewToolsUnitPrice.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlNewToolsUnitPrice.Header.Visible = true;
            this.pnlNewToolsUnitPrice.Header.Width = 290;
            this.pnlNewToolsUnitPrice.Location = new System.Drawing.Point(0, 160);
            this.pnlNewToolsUnitPrice.Name = "pnlNewToolsUnitPrice";
            this.pnlNewToolsUnitPrice.Size = new System.Drawing.Size(790, 40);
            this.pnlNewToolsUnitPrice.TabIndex = 83;
            this.pnlNewToolsUnitPrice.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlNewToolsUnitPrice.UnderlineVisible = false;
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlNewToolsUnitPrice.SetHorizontalDock(this.label9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label9.Location = new System.Drawing.Point(470, 14);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(58, 13);
            this.label9.TabIndex = 45;
            this.label9.Text = "[JPY/pc]";
            this.label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlNewToolsUnitPrice.SetVerticalDock(this.label9, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel10
            // 
            this.pnlNewToolsUnitPrice.SetHorizontalDock(this.panel10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel10.Location = new System.Drawing.Point(440, 0);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(30, 40);
            this.panel10.TabIndex = 48;
            this.pnlNewToolsUnitPrice.SetVerticalDock(this.panel10, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numNewToolsUnitPrice
            // 
            this.pnlNewToolsUnitPrice.SetHorizontalDock(this.numNewToolsUnitPrice, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numNewToolsUnitPrice.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numNewToolsUnitPrice.Location = new System.Drawing.Point(290, 9);
            this.numNewToolsUnitPrice.Name = "numNewToolsUnitPrice";
            this.numNewToolsUnitPrice.Size = new System.Drawing.Size(150, 23);
            this.numNewToolsUnitPrice.TabIndex = 52;
            this.numNewToolsUnitPrice.Text = "0";
            this.numNewToolsUnitPrice.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.pnlNewToolsUnitPrice.SetVerticalDock(this.numNewToolsUnitPrice, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numNewToolsUnitPrice.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // pnlInsertTime
            // 
            this.pnlInsertTime.Controls.Add(this.label34);
            this.pnlInsertTime.Controls.Add(this.panel53);
            this.pnlInsertTime.Controls.Add(this.numInsertTime);
            this.pnlInsertTime.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlInsertTime.Header.FontSize = 10F;
            this.pnlInsertTime.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlInsertTime.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlInsertTime.Header.Text = "||インサート等組付け作業時間||";
            this.pnlInsertTime.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlInsertTime.Header.Visible = true;
            this.pnlInsertTime.Header.Width = 290;
            this.pnlInsertTime.Location = new System.Drawing.Point(0, 120);
            this.pnlInsertTime.Name = "pnlInsertTime";
            this.pnlInsertTime.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlInsertTime.Size = new System.Drawing.Size(790, 40);
            this.pnlInsertTime.TabIndex = 66;
            this.pnlInsertTime.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlInsertTime.UnderlineVisible = false;
            // 
            // label34
            // 
            this.label34.AutoSize = true;
            this.label34.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlInsertTime.SetHorizontalDock(this.label34, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label34.Location = new System.Drawing.Point(470, 13);
            this.label34.Name = "label34";
            this.label34.Size = new System.Drawing.Size(67, 13);
            this.label34.TabIndex = 45;
            this.label34.Text = "[min/time]";
            this.label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlInsertTime.SetVerticalDock(this.label34, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel53
            // 
            this.pnlInsertTime.SetHorizontalDock(this.panel53, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel53.Location = new System.Drawing.Point(440, 0);
            this.panel53.Name = "panel53";
            this.panel53.Size = new System.Drawing.Size(30, 39);
            this.panel53.TabIndex = 48;
            this.pnlInsertTime.SetVerticalDock(this.panel53, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numInsertTime
            // 
            this.pnlInsertTime.SetHorizontalDock(this.numInsertTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numInsertTime.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numInsertTime.Location = new System.Drawing.Point(290, 8);
            this.numInsertTime.Name = "numInsertTime";
            this.numInsertTime.Size = new System.Drawing.Size(150, 23);
            this.numInsertTime.TabIndex = 51;
            this.numInsertTime.Text = "0";
            this.numInsertTime.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.pnlInsertTime.SetVerticalDock(this.numInsertTime, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numInsertTime.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.txtModel);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 10F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "||型番||";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = true;
            this.linerPanel3.Header.Width = 290;
            this.linerPanel3.Location = new System.Drawing.Point(0, 80);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(790, 40);
            this.linerPanel3.TabIndex = 72;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // txtModel
            // 
            this.linerPanel3.SetHorizontalDock(this.txtModel, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.txtModel.Location = new System.Drawing.Point(290, 9);
            this.txtModel.Name = "txtModel";
            this.txtModel.Size = new System.Drawing.Size(150, 23);
            this.txtModel.TabIndex = 43;
            this.linerPanel3.SetVerticalDock(this.txtModel, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtModel.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.txtMaker);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 10F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "||メーカ||";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = true;
            this.linerPanel2.Header.Width = 290;
            this.linerPanel2.Location = new System.Drawing.Point(0, 40);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(790, 40);
            this.linerPanel2.TabIndex = 71;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // txtMaker
            // 
            this.linerPanel2.SetHorizontalDock(this.txtMaker, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.txtMaker.Location = new System.Drawing.Point(290, 9);
            this.txtMaker.Name = "txtMaker";
            this.txtMaker.Size = new System.Drawing.Size(150, 23);
            this.txtMaker.TabIndex = 43;
            this.linerPanel2.SetVerticalDock(this.txtMaker, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtMaker.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnItemType);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 10F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "||要素タイプ||";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = true;
            this.linerPanel1.Header.Width = 288;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(790, 40);
            this.linerPanel1.TabIndex = 70;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel1.Location = new System.Drawing.Point(0, 10);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 800);
            this.panel1.TabIndex = 68;
            // 
            // panel14
            // 
            this.panel14.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel14.Location = new System.Drawing.Point(0, 810);
            this.panel14.Name = "panel14";
            this.panel14.Size = new System.Drawing.Size(800, 10);
            this.panel14.TabIndex = 70;
            // 
            // panel13
            // 
            this.panel13.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel13.Location = new System.Drawing.Point(0, 0);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(800, 10);
            this.panel13.TabIndex = 69;
            // 
            // panel12
            // 
            this.panel12.BackColor = System.Drawing.SystemColors.Highlight;
            this.panel12.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel12.Location = new System.Drawing.Point(0, 0);
            this.panel12.Name = "panel12";
            this.panel12.Size = new System.Drawing.Size(800, 1);
            this.panel12.TabIndex = 68;
            // 
            // chkSaleOrDisposeCostEnable
            // 
            this.chkSaleOrDisposeCostEnable.AutoSize = true;
            this.chkSaleOrDisposeCostEnable.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkSaleOrDisposeCostEnable.BackgroundImage")));
            this.chkSaleOrDisposeCostEnable.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkSaleOrDisposeCostEnable.FillColor = System.Drawing.Color.Transparent;
            this.chkSaleOrDisposeCostEnable.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel34.SetHorizontalDock(this.chkSaleOrDisposeCostEnable, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.chkSaleOrDisposeCostEnable.Location = new System.Drawing.Point(0, 10);
            this.chkSaleOrDisposeCostEnable.Name = "chkSaleOrDisposeCostEnable";
            this.chkSaleOrDisposeCostEnable.PressColorRate = 80;
            this.chkSaleOrDisposeCostEnable.Size = new System.Drawing.Size(285, 20);
            this.chkSaleOrDisposeCostEnable.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkSaleOrDisposeCostEnable.TabIndex = 40;
            this.chkSaleOrDisposeCostEnable.Text = "||使用済工具の売却益/処分コストを考慮||";
            this.chkSaleOrDisposeCostEnable.UseVisualStyleBackColor = true;
            this.linerPanel34.SetVerticalDock(this.chkSaleOrDisposeCostEnable, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.chkSaleOrDisposeCostEnable.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // chkRecoatingEnable
            // 
            this.chkRecoatingEnable.AutoSize = true;
            this.chkRecoatingEnable.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkRecoatingEnable.BackgroundImage")));
            this.chkRecoatingEnable.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkRecoatingEnable.FillColor = System.Drawing.Color.Transparent;
            this.chkRecoatingEnable.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel30.SetHorizontalDock(this.chkRecoatingEnable, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.chkRecoatingEnable.Location = new System.Drawing.Point(0, 10);
            this.chkRecoatingEnable.Name = "chkRecoatingEnable";
            this.chkRecoatingEnable.PressColorRate = 80;
            this.chkRecoatingEnable.Size = new System.Drawing.Size(134, 20);
            this.chkRecoatingEnable.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkRecoatingEnable.TabIndex = 40;
            this.chkRecoatingEnable.Text = "||再コーティングあり||";
            this.chkRecoatingEnable.UseVisualStyleBackColor = true;
            this.linerPanel30.SetVerticalDock(this.chkRecoatingEnable, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.chkRecoatingEnable.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // chkRegrindingEnable
            // 
            this.chkRegrindingEnable.AutoSize = true;
            this.chkRegrindingEnable.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkRegrindingEnable.BackgroundImage")));
            this.chkRegrindingEnable.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkRegrindingEnable.FillColor = System.Drawing.Color.Transparent;
            this.chkRegrindingEnable.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel28.SetHorizontalDock(this.chkRegrindingEnable, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.chkRegrindingEnable.Location = new System.Drawing.Point(0, 10);
            this.chkRegrindingEnable.Name = "chkRegrindingEnable";
            this.chkRegrindingEnable.PressColorRate = 80;
            this.chkRegrindingEnable.Size = new System.Drawing.Size(97, 20);
            this.chkRegrindingEnable.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkRegrindingEnable.TabIndex = 40;
            this.chkRegrindingEnable.Text = "||再研磨あり||";
            this.chkRegrindingEnable.UseVisualStyleBackColor = true;
            this.linerPanel28.SetVerticalDock(this.chkRegrindingEnable, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.chkRegrindingEnable.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // btnItemType
            // 
            this.btnItemType.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnItemType.BackgroundImage")));
            this.btnItemType.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnItemType.BackgroundSize = 0;
            this.btnItemType.DisabledImage = null;
            this.btnItemType.EnabledImage = null;
            this.btnItemType.FillColor = System.Drawing.Color.Transparent;
            this.btnItemType.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnItemType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnItemType.Location = new System.Drawing.Point(288, 0);
            this.btnItemType.Margin = new System.Windows.Forms.Padding(0);
            this.btnItemType.Name = "btnItemType";
            this.btnItemType.Size = new System.Drawing.Size(200, 40);
            this.btnItemType.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnItemType.TabIndex = 50;
            this.btnItemType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnItemType.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnItemType, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnItemType.Click += new System.EventHandler(this.btnItemType_Click);
            // 
            // CostDetailToolView
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSize = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.pnlBaseArea);
            this.Controls.Add(this.panel12);
            this.DoubleBuffered = true;
            this.MinimumSize = new System.Drawing.Size(800, 0);
            this.Name = "CostDetailToolView";
            this.Size = new System.Drawing.Size(800, 821);
            this.Load += new System.EventHandler(this.CostDetailToolView_Load);
            this.pnlBaseArea.ResumeLayout(false);
            this.pnlBaseArea.PerformLayout();
            this.panel46.ResumeLayout(false);
            this.panel46.PerformLayout();
            this.panel51.ResumeLayout(false);
            this.panel51.PerformLayout();
            this.pnlToolCostPerWorkpice.ResumeLayout(false);
            this.pnlToolCostPerWorkpice.PerformLayout();
            this.pnlToolCostSubtotal.ResumeLayout(false);
            this.pnlToolCostSubtotal.PerformLayout();
            this.linerPanel10.ResumeLayout(false);
            this.linerPanel10.PerformLayout();
            this.pnlSaleOrDisposeCost.ResumeLayout(false);
            this.pnlSaleOrDisposeCost.PerformLayout();
            this.linerPanel34.ResumeLayout(false);
            this.linerPanel34.PerformLayout();
            this.pnlRecoatingArea.ResumeLayout(false);
            this.pnlRecoatingUnitPrice.ResumeLayout(false);
            this.pnlRecoatingUnitPrice.PerformLayout();
            this.linerPanel31.ResumeLayout(false);
            this.linerPanel31.PerformLayout();
            this.linerPanel30.ResumeLayout(false);
            this.linerPanel30.PerformLayout();
            this.pnlRegrindingArea.ResumeLayout(false);
            this.linerPanel8.ResumeLayout(false);
            this.linerPanel8.PerformLayout();
            this.linerPanel7.ResumeLayout(false);
            this.linerPanel7.PerformLayout();
            this.pnlRegrindingUnitPrice.ResumeLayout(false);
            this.pnlRegrindingUnitPrice.PerformLayout();
            this.linerPanel29.ResumeLayout(false);
            this.linerPanel29.PerformLayout();
            this.linerPanel28.ResumeLayout(false);
            this.linerPanel28.PerformLayout();
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel5.PerformLayout();
            this.linerPanel13.ResumeLayout(false);
            this.linerPanel13.PerformLayout();
            this.pnlNewToolsUnitPrice.ResumeLayout(false);
            this.pnlNewToolsUnitPrice.PerformLayout();
            this.pnlInsertTime.ResumeLayout(false);
            this.pnlInsertTime.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Panel pnlBaseArea;
        private System.Windows.Forms.Panel panel46;
        private System.Windows.Forms.Panel panel51;
        private Ralvero.Common.UI.LinerPanel pnlSaleOrDisposeCost;
        private System.Windows.Forms.Label label35;
        private System.Windows.Forms.Panel panel54;
        private Ralvero.Common.UI.LinerPanel linerPanel34;
        private EvlaTix.KMLib.Controls.KmCheckBox chkSaleOrDisposeCostEnable;
        private Ralvero.Common.UI.LinerPanel linerPanel31;
        private Ralvero.Common.UI.LinerPanel linerPanel30;
        private EvlaTix.KMLib.Controls.KmCheckBox chkRecoatingEnable;
        private Ralvero.Common.UI.LinerPanel linerPanel29;
        private Ralvero.Common.UI.LinerPanel linerPanel28;
        private EvlaTix.KMLib.Controls.KmCheckBox chkRegrindingEnable;
        private Ralvero.Common.UI.LinerPanel pnlInsertTime;
        private System.Windows.Forms.Label label34;
        private System.Windows.Forms.Panel panel53;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.TextBox txtModel;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.TextBox txtMaker;
        private EvlaTix.KMLib.Controls.KmButton btnItemType;
        private Ralvero.Common.UI.LinerPanel pnlRecoatingUnitPrice;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Panel panel6;
        private Ralvero.Common.UI.LinerPanel linerPanel8;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Panel panel4;
        private Ralvero.Common.UI.LinerPanel linerPanel7;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel panel3;
        private Ralvero.Common.UI.LinerPanel pnlRegrindingUnitPrice;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.BoolBox bolRegrindingInhouse;
        private Ralvero.Common.UI.BoolBox bolRecoatingInhouse;
        private Ralvero.Common.UI.LinerPanel linerPanel10;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Panel panel7;
        private Ralvero.Common.UI.LinerPanel pnlToolCostPerWorkpice;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Panel panel9;
        private Ralvero.Common.UI.LinerPanel pnlToolCostSubtotal;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Panel panel8;
        private Ralvero.Common.UI.LinerPanel linerPanel13;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Panel panel11;
        private Ralvero.Common.UI.LinerPanel pnlNewToolsUnitPrice;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Panel panel10;
        private System.Windows.Forms.Label lblNumberOfTotalCanMachineProcess;
        private System.Windows.Forms.Label lblToolCostSubtotal;
        private System.Windows.Forms.Label lblToolCostPerWorkpice;
        private Ralvero.Common.UI.NumericBox numSaleOrDisposeCost;
        private Ralvero.Common.UI.NumericBox numRecoatingUnitPrice;
        private Ralvero.Common.UI.NumericBox numNumberOfCanBeRegrinding;
        private Ralvero.Common.UI.NumericBox numRegrindingLifeSpan;
        private Ralvero.Common.UI.NumericBox numRegrindingUnitPrice;
        private Ralvero.Common.UI.NumericBox numNumberOfCorners;
        private Ralvero.Common.UI.NumericBox numNewToolsLifeSpan;
        private Ralvero.Common.UI.NumericBox numNewToolsUnitPrice;
        private Ralvero.Common.UI.NumericBox numInsertTime;
        private System.Windows.Forms.Panel panel12;
        private System.Windows.Forms.Panel pnlRecoatingArea;
        private System.Windows.Forms.Panel pnlRegrindingArea;
        private System.Windows.Forms.Panel panel13;
        private System.Windows.Forms.Panel panel14;
    }
}
