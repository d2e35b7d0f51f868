namespace EvlaTix.McIndicatorMakePlugin.Ctrls {
    partial class DetailConfigViewCtrl {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent() {
            this.pnlRoot = new System.Windows.Forms.Panel();
            this.markConfigDet = new Ralvero.Common.UI.MarkdownView();
            this.pnlAmpMulti = new Ralvero.Common.UI.LinerPanel();
            this.lblAggregateType = new System.Windows.Forms.Label();
            this.label16 = new System.Windows.Forms.Label();
            this.pnlSensors = new System.Windows.Forms.Panel();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.lblSensorAggregateTarget = new System.Windows.Forms.Label();
            this.label20 = new System.Windows.Forms.Label();
            this.pnlProcesses = new System.Windows.Forms.Panel();
            this.linerPanel15 = new Ralvero.Common.UI.LinerPanel();
            this.lblTargetRow = new System.Windows.Forms.Label();
            this.label21 = new System.Windows.Forms.Label();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.lblTargetPrgNo = new System.Windows.Forms.Label();
            this.label8 = new System.Windows.Forms.Label();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.lblTargetValue = new System.Windows.Forms.Label();
            this.label14 = new System.Windows.Forms.Label();
            this.pnlCalcRange = new Ralvero.Common.UI.LinerPanel();
            this.lblCalcRange = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.pnlPointPgConfig = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.lblTargetData = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.lblMc = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lblIndicatorName = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.pnlRoot.SuspendLayout();
            this.pnlAmpMulti.SuspendLayout();
            this.pnlSensors.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.pnlProcesses.SuspendLayout();
            this.linerPanel15.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.pnlCalcRange.SuspendLayout();
            this.pnlPointPgConfig.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlRoot
            // 
            this.pnlRoot.AutoScroll = true;
            this.pnlRoot.Controls.Add(this.markConfigDet);
            this.pnlRoot.Controls.Add(this.pnlAmpMulti);
            this.pnlRoot.Controls.Add(this.pnlSensors);
            this.pnlRoot.Controls.Add(this.pnlProcesses);
            this.pnlRoot.Controls.Add(this.linerPanel6);
            this.pnlRoot.Controls.Add(this.pnlCalcRange);
            this.pnlRoot.Controls.Add(this.pnlPointPgConfig);
            this.pnlRoot.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlRoot.Location = new System.Drawing.Point(0, 0);
            this.pnlRoot.Name = "pnlRoot";
            this.pnlRoot.Padding = new System.Windows.Forms.Padding(3);
            this.pnlRoot.Size = new System.Drawing.Size(305, 694);
            this.pnlRoot.TabIndex = 3;
            // 
            // markConfigDet
            // 
            this.markConfigDet.Dock = System.Windows.Forms.DockStyle.Fill;
            this.markConfigDet.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.markConfigDet.Location = new System.Drawing.Point(3, 412);
            this.markConfigDet.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.markConfigDet.Name = "markConfigDet";
            this.markConfigDet.ScrollBarsEnabled = true;
            this.markConfigDet.Size = new System.Drawing.Size(299, 279);
            this.markConfigDet.StyleSheet = "";
            this.markConfigDet.TabIndex = 10;
            this.markConfigDet.Text = "markdownView1";
            this.markConfigDet.Zoom = 100;
            // 
            // pnlAmpMulti
            // 
            this.pnlAmpMulti.Controls.Add(this.lblAggregateType);
            this.pnlAmpMulti.Controls.Add(this.label16);
            this.pnlAmpMulti.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAmpMulti.Header.FontSize = 0F;
            this.pnlAmpMulti.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlAmpMulti.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlAmpMulti.Header.Text = "";
            this.pnlAmpMulti.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlAmpMulti.Header.Visible = false;
            this.pnlAmpMulti.Header.Width = 150;
            this.pnlAmpMulti.Location = new System.Drawing.Point(3, 377);
            this.pnlAmpMulti.Name = "pnlAmpMulti";
            this.pnlAmpMulti.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlAmpMulti.Size = new System.Drawing.Size(299, 35);
            this.pnlAmpMulti.TabIndex = 6;
            this.pnlAmpMulti.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlAmpMulti.UnderlineVisible = false;
            // 
            // lblAggregateType
            // 
            this.lblAggregateType.AutoSize = true;
            this.lblAggregateType.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlAmpMulti.SetHorizontalDock(this.lblAggregateType, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblAggregateType.Location = new System.Drawing.Point(150, 10);
            this.lblAggregateType.Name = "lblAggregateType";
            this.lblAggregateType.Size = new System.Drawing.Size(55, 15);
            this.lblAggregateType.TabIndex = 10;
            this.lblAggregateType.Text = "******";
            this.lblAggregateType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlAmpMulti.SetVerticalDock(this.lblAggregateType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label16
            // 
            this.label16.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlAmpMulti.SetHorizontalDock(this.label16, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label16.Location = new System.Drawing.Point(0, 0);
            this.label16.Name = "label16";
            this.label16.Size = new System.Drawing.Size(150, 34);
            this.label16.TabIndex = 9;
            this.label16.Text = "||指標集計方法||";
            this.label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlAmpMulti.SetVerticalDock(this.label16, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlSensors
            // 
            this.pnlSensors.AutoSize = true;
            this.pnlSensors.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlSensors.Controls.Add(this.linerPanel7);
            this.pnlSensors.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSensors.Location = new System.Drawing.Point(3, 342);
            this.pnlSensors.Name = "pnlSensors";
            this.pnlSensors.Size = new System.Drawing.Size(299, 35);
            this.pnlSensors.TabIndex = 6;
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.lblSensorAggregateTarget);
            this.linerPanel7.Controls.Add(this.label20);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 0);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel7.Size = new System.Drawing.Size(299, 35);
            this.linerPanel7.TabIndex = 6;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = true;
            // 
            // lblSensorAggregateTarget
            // 
            this.lblSensorAggregateTarget.AutoSize = true;
            this.lblSensorAggregateTarget.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel7.SetHorizontalDock(this.lblSensorAggregateTarget, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblSensorAggregateTarget.Location = new System.Drawing.Point(150, 10);
            this.lblSensorAggregateTarget.Name = "lblSensorAggregateTarget";
            this.lblSensorAggregateTarget.Size = new System.Drawing.Size(55, 15);
            this.lblSensorAggregateTarget.TabIndex = 4;
            this.lblSensorAggregateTarget.Text = "******";
            this.lblSensorAggregateTarget.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.SetVerticalDock(this.lblSensorAggregateTarget, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label20
            // 
            this.label20.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel7.SetHorizontalDock(this.label20, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label20.Location = new System.Drawing.Point(0, 0);
            this.label20.Name = "label20";
            this.label20.Size = new System.Drawing.Size(150, 34);
            this.label20.TabIndex = 0;
            this.label20.Text = "||センサー管理対象||";
            this.label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.SetVerticalDock(this.label20, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlProcesses
            // 
            this.pnlProcesses.AutoSize = true;
            this.pnlProcesses.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlProcesses.Controls.Add(this.linerPanel15);
            this.pnlProcesses.Controls.Add(this.linerPanel4);
            this.pnlProcesses.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProcesses.Location = new System.Drawing.Point(3, 272);
            this.pnlProcesses.Name = "pnlProcesses";
            this.pnlProcesses.Size = new System.Drawing.Size(299, 70);
            this.pnlProcesses.TabIndex = 1;
            // 
            // linerPanel15
            // 
            this.linerPanel15.Controls.Add(this.lblTargetRow);
            this.linerPanel15.Controls.Add(this.label21);
            this.linerPanel15.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel15.Header.FontSize = 0F;
            this.linerPanel15.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel15.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel15.Header.Text = "";
            this.linerPanel15.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel15.Header.Visible = false;
            this.linerPanel15.Header.Width = 150;
            this.linerPanel15.Location = new System.Drawing.Point(0, 35);
            this.linerPanel15.Name = "linerPanel15";
            this.linerPanel15.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel15.Size = new System.Drawing.Size(299, 35);
            this.linerPanel15.TabIndex = 5;
            this.linerPanel15.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel15.UnderlineVisible = true;
            // 
            // lblTargetRow
            // 
            this.lblTargetRow.AutoSize = true;
            this.lblTargetRow.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel15.SetHorizontalDock(this.lblTargetRow, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblTargetRow.Location = new System.Drawing.Point(150, 10);
            this.lblTargetRow.Name = "lblTargetRow";
            this.lblTargetRow.Size = new System.Drawing.Size(55, 15);
            this.lblTargetRow.TabIndex = 4;
            this.lblTargetRow.Text = "******";
            this.lblTargetRow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel15.SetVerticalDock(this.lblTargetRow, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label21
            // 
            this.label21.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel15.SetHorizontalDock(this.label21, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label21.Location = new System.Drawing.Point(0, 0);
            this.label21.Name = "label21";
            this.label21.Size = new System.Drawing.Size(150, 34);
            this.label21.TabIndex = 0;
            this.label21.Text = "||対象行||";
            this.label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel15.SetVerticalDock(this.label21, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.lblTargetPrgNo);
            this.linerPanel4.Controls.Add(this.label8);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 0);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel4.Size = new System.Drawing.Size(299, 35);
            this.linerPanel4.TabIndex = 1;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = true;
            // 
            // lblTargetPrgNo
            // 
            this.lblTargetPrgNo.AutoSize = true;
            this.lblTargetPrgNo.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.lblTargetPrgNo, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblTargetPrgNo.Location = new System.Drawing.Point(150, 10);
            this.lblTargetPrgNo.Name = "lblTargetPrgNo";
            this.lblTargetPrgNo.Size = new System.Drawing.Size(55, 15);
            this.lblTargetPrgNo.TabIndex = 4;
            this.lblTargetPrgNo.Text = "******";
            this.lblTargetPrgNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.lblTargetPrgNo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label8
            // 
            this.label8.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.label8, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label8.Location = new System.Drawing.Point(0, 0);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(150, 34);
            this.label8.TabIndex = 0;
            this.label8.Text = "||対象プログラム番号||";
            this.label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.label8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.lblTargetValue);
            this.linerPanel6.Controls.Add(this.label14);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(3, 238);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel6.Size = new System.Drawing.Size(299, 34);
            this.linerPanel6.TabIndex = 1;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = true;
            // 
            // lblTargetValue
            // 
            this.lblTargetValue.AutoSize = true;
            this.lblTargetValue.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.lblTargetValue, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblTargetValue.Location = new System.Drawing.Point(150, 9);
            this.lblTargetValue.Name = "lblTargetValue";
            this.lblTargetValue.Size = new System.Drawing.Size(55, 15);
            this.lblTargetValue.TabIndex = 4;
            this.lblTargetValue.Text = "******";
            this.lblTargetValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.SetVerticalDock(this.lblTargetValue, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label14
            // 
            this.label14.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.label14, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label14.Location = new System.Drawing.Point(0, 0);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(150, 33);
            this.label14.TabIndex = 0;
            this.label14.Text = "||対象値||";
            this.label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.SetVerticalDock(this.label14, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlCalcRange
            // 
            this.pnlCalcRange.Controls.Add(this.lblCalcRange);
            this.pnlCalcRange.Controls.Add(this.label7);
            this.pnlCalcRange.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlCalcRange.Header.FontSize = 0F;
            this.pnlCalcRange.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlCalcRange.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlCalcRange.Header.Text = "";
            this.pnlCalcRange.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCalcRange.Header.Visible = false;
            this.pnlCalcRange.Header.Width = 150;
            this.pnlCalcRange.Location = new System.Drawing.Point(3, 203);
            this.pnlCalcRange.Name = "pnlCalcRange";
            this.pnlCalcRange.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlCalcRange.Size = new System.Drawing.Size(299, 35);
            this.pnlCalcRange.TabIndex = 11;
            this.pnlCalcRange.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlCalcRange.UnderlineVisible = true;
            // 
            // lblCalcRange
            // 
            this.lblCalcRange.AutoSize = true;
            this.lblCalcRange.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlCalcRange.SetHorizontalDock(this.lblCalcRange, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblCalcRange.Location = new System.Drawing.Point(150, 10);
            this.lblCalcRange.Name = "lblCalcRange";
            this.lblCalcRange.Size = new System.Drawing.Size(55, 15);
            this.lblCalcRange.TabIndex = 4;
            this.lblCalcRange.Text = "******";
            this.lblCalcRange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCalcRange.SetVerticalDock(this.lblCalcRange, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label7
            // 
            this.label7.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlCalcRange.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label7.Location = new System.Drawing.Point(0, 0);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(150, 34);
            this.label7.TabIndex = 0;
            this.label7.Text = "||計算範囲||";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCalcRange.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlPointPgConfig
            // 
            this.pnlPointPgConfig.AutoSize = true;
            this.pnlPointPgConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlPointPgConfig.Controls.Add(this.linerPanel3);
            this.pnlPointPgConfig.Controls.Add(this.linerPanel2);
            this.pnlPointPgConfig.Controls.Add(this.linerPanel1);
            this.pnlPointPgConfig.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPointPgConfig.Location = new System.Drawing.Point(3, 3);
            this.pnlPointPgConfig.Name = "pnlPointPgConfig";
            this.pnlPointPgConfig.Size = new System.Drawing.Size(299, 200);
            this.pnlPointPgConfig.TabIndex = 0;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.lblTargetData);
            this.linerPanel3.Controls.Add(this.label6);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 165);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel3.Size = new System.Drawing.Size(299, 35);
            this.linerPanel3.TabIndex = 2;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = true;
            // 
            // lblTargetData
            // 
            this.lblTargetData.AutoSize = true;
            this.lblTargetData.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.lblTargetData, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblTargetData.Location = new System.Drawing.Point(150, 10);
            this.lblTargetData.Name = "lblTargetData";
            this.lblTargetData.Size = new System.Drawing.Size(55, 15);
            this.lblTargetData.TabIndex = 4;
            this.lblTargetData.Text = "******";
            this.lblTargetData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.lblTargetData, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label6
            // 
            this.label6.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label6.Location = new System.Drawing.Point(0, 0);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(150, 34);
            this.label6.TabIndex = 0;
            this.label6.Text = "||対象データ||";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.lblMc);
            this.linerPanel2.Controls.Add(this.label4);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 35);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel2.Size = new System.Drawing.Size(299, 130);
            this.linerPanel2.TabIndex = 1;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = true;
            // 
            // lblMc
            // 
            this.lblMc.AutoSize = true;
            this.lblMc.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.lblMc, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblMc.Location = new System.Drawing.Point(150, 57);
            this.lblMc.Name = "lblMc";
            this.lblMc.Size = new System.Drawing.Size(55, 15);
            this.lblMc.TabIndex = 3;
            this.lblMc.Text = "******";
            this.lblMc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.lblMc, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label4
            // 
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(150, 129);
            this.label4.TabIndex = 0;
            this.label4.Text = "||対象設備||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lblIndicatorName);
            this.linerPanel1.Controls.Add(this.label1);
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
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel1.Size = new System.Drawing.Size(299, 35);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = true;
            // 
            // lblIndicatorName
            // 
            this.lblIndicatorName.AutoSize = true;
            this.lblIndicatorName.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.lblIndicatorName, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblIndicatorName.Location = new System.Drawing.Point(150, 10);
            this.lblIndicatorName.Name = "lblIndicatorName";
            this.lblIndicatorName.Size = new System.Drawing.Size(55, 15);
            this.lblIndicatorName.TabIndex = 2;
            this.lblIndicatorName.Text = "******";
            this.lblIndicatorName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.lblIndicatorName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(150, 34);
            this.label1.TabIndex = 0;
            this.label1.Text = "||管理指標名||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // DetailConfigViewCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.pnlRoot);
            this.Name = "DetailConfigViewCtrl";
            this.Size = new System.Drawing.Size(305, 694);
            this.Load += new System.EventHandler(this.DetailConfigViewCtrl_Load);
            this.pnlRoot.ResumeLayout(false);
            this.pnlRoot.PerformLayout();
            this.pnlAmpMulti.ResumeLayout(false);
            this.pnlAmpMulti.PerformLayout();
            this.pnlSensors.ResumeLayout(false);
            this.linerPanel7.ResumeLayout(false);
            this.linerPanel7.PerformLayout();
            this.pnlProcesses.ResumeLayout(false);
            this.linerPanel15.ResumeLayout(false);
            this.linerPanel15.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel6.PerformLayout();
            this.pnlCalcRange.ResumeLayout(false);
            this.pnlCalcRange.PerformLayout();
            this.pnlPointPgConfig.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Panel pnlRoot;
        private Ralvero.Common.UI.LinerPanel pnlAmpMulti;
        private Ralvero.Common.UI.LinerPanel linerPanel15;
        private System.Windows.Forms.Label label21;
        private System.Windows.Forms.Panel pnlProcesses;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Panel pnlPointPgConfig;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Label label6;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Label lblIndicatorName;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private System.Windows.Forms.Label label14;
        private System.Windows.Forms.Label lblMc;
        private System.Windows.Forms.Label label16;
        private System.Windows.Forms.Label lblAggregateType;
        private System.Windows.Forms.Label lblTargetValue;
        private System.Windows.Forms.Label lblTargetRow;
        private System.Windows.Forms.Label lblTargetPrgNo;
        private System.Windows.Forms.Label lblTargetData;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel pnlSensors;
        private Ralvero.Common.UI.LinerPanel linerPanel7;
        private System.Windows.Forms.Label lblSensorAggregateTarget;
        private System.Windows.Forms.Label label20;
        private Ralvero.Common.UI.LinerPanel pnlCalcRange;
        private System.Windows.Forms.Label lblCalcRange;
        private System.Windows.Forms.Label label7;
        private Ralvero.Common.UI.MarkdownView markConfigDet;
    }
}
