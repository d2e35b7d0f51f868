namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls
{
    partial class ConfigDetCtrl
    {
        /// <summary> 
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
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
            this.components = new System.ComponentModel.Container();
            this.pnlInfoDetail = new System.Windows.Forms.Panel();
            this.pnlMcInfo = new System.Windows.Forms.Panel();
            this.lpForecastErrTime = new Ralvero.Common.UI.LinerPanel();
            this.lblForecastErrTime = new System.Windows.Forms.Label();
            this.label17 = new System.Windows.Forms.Label();
            this.lpWaitTimeout = new Ralvero.Common.UI.LinerPanel();
            this.lblStandbyTimeout = new System.Windows.Forms.Label();
            this.label15 = new System.Windows.Forms.Label();
            this.lpPreMoveTime = new Ralvero.Common.UI.LinerPanel();
            this.lblPreMoveTime = new System.Windows.Forms.Label();
            this.label13 = new System.Windows.Forms.Label();
            this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
            this.lblErrAddress = new System.Windows.Forms.Label();
            this.label11 = new System.Windows.Forms.Label();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.pnlRobotArm = new System.Windows.Forms.Panel();
            this.pnlRobotArmState = new System.Windows.Forms.Panel();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.lblArmExecPg = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.linerPanel9 = new Ralvero.Common.UI.LinerPanel();
            this.lblArmPgState = new System.Windows.Forms.Label();
            this.label9 = new System.Windows.Forms.Label();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.lblArmConnect = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.pnlTransferRobot = new System.Windows.Forms.Panel();
            this.pnlTransferState = new System.Windows.Forms.Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.lblTransferState = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.lblCureentStation = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.lblTransferConnect = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.lblEnabled = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.lblConfigName = new System.Windows.Forms.Label();
            this.lbl1 = new System.Windows.Forms.Label();
            this.toolTip = new System.Windows.Forms.ToolTip(this.components);
            this.pnlInfoDetail.SuspendLayout();
            this.lpForecastErrTime.SuspendLayout();
            this.lpWaitTimeout.SuspendLayout();
            this.lpPreMoveTime.SuspendLayout();
            this.linerPanel10.SuspendLayout();
            this.pnlRobotArm.SuspendLayout();
            this.pnlRobotArmState.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            this.linerPanel9.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.pnlTransferRobot.SuspendLayout();
            this.pnlTransferState.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlInfoDetail
            // 
            this.pnlInfoDetail.AutoSize = true;
            this.pnlInfoDetail.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlInfoDetail.Controls.Add(this.pnlMcInfo);
            this.pnlInfoDetail.Controls.Add(this.lpForecastErrTime);
            this.pnlInfoDetail.Controls.Add(this.lpWaitTimeout);
            this.pnlInfoDetail.Controls.Add(this.lpPreMoveTime);
            this.pnlInfoDetail.Controls.Add(this.linerPanel10);
            this.pnlInfoDetail.Controls.Add(this.caption3);
            this.pnlInfoDetail.Controls.Add(this.pnlRobotArm);
            this.pnlInfoDetail.Controls.Add(this.pnlTransferRobot);
            this.pnlInfoDetail.Controls.Add(this.linerPanel3);
            this.pnlInfoDetail.Controls.Add(this.linerPanel2);
            this.pnlInfoDetail.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlInfoDetail.Location = new System.Drawing.Point(0, 0);
            this.pnlInfoDetail.Name = "pnlInfoDetail";
            this.pnlInfoDetail.Size = new System.Drawing.Size(262, 360);
            this.pnlInfoDetail.TabIndex = 2;
            // 
            // pnlMcInfo
            // 
            this.pnlMcInfo.AutoSize = true;
            this.pnlMcInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMcInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcInfo.Location = new System.Drawing.Point(0, 360);
            this.pnlMcInfo.Name = "pnlMcInfo";
            this.pnlMcInfo.Size = new System.Drawing.Size(262, 0);
            this.pnlMcInfo.TabIndex = 3;
            // 
            // lpForecastErrTime
            // 
            this.lpForecastErrTime.Controls.Add(this.lblForecastErrTime);
            this.lpForecastErrTime.Controls.Add(this.label17);
            this.lpForecastErrTime.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpForecastErrTime.Header.FontSize = 0F;
            this.lpForecastErrTime.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpForecastErrTime.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpForecastErrTime.Header.Text = "";
            this.lpForecastErrTime.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpForecastErrTime.Header.Visible = false;
            this.lpForecastErrTime.Header.Width = 150;
            this.lpForecastErrTime.Location = new System.Drawing.Point(0, 335);
            this.lpForecastErrTime.Name = "lpForecastErrTime";
            this.lpForecastErrTime.Size = new System.Drawing.Size(262, 25);
            this.lpForecastErrTime.TabIndex = 14;
            this.lpForecastErrTime.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpForecastErrTime.UnderlineVisible = false;
            // 
            // lblForecastErrTime
            // 
            this.lblForecastErrTime.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpForecastErrTime.SetHorizontalDock(this.lblForecastErrTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Rest);
            this.lblForecastErrTime.Location = new System.Drawing.Point(125, 0);
            this.lblForecastErrTime.Name = "lblForecastErrTime";
            this.lblForecastErrTime.Size = new System.Drawing.Size(137, 25);
            this.lblForecastErrTime.TabIndex = 1;
            this.lblForecastErrTime.Text = "*";
            this.lblForecastErrTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpForecastErrTime.SetVerticalDock(this.lblForecastErrTime, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // label17
            // 
            this.label17.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpForecastErrTime.SetHorizontalDock(this.label17, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label17.Location = new System.Drawing.Point(0, 0);
            this.label17.Name = "label17";
            this.label17.Size = new System.Drawing.Size(125, 25);
            this.label17.TabIndex = 0;
            this.label17.Text = "||予測外れ時間||";
            this.label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpForecastErrTime.SetVerticalDock(this.label17, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // lpWaitTimeout
            // 
            this.lpWaitTimeout.Controls.Add(this.lblStandbyTimeout);
            this.lpWaitTimeout.Controls.Add(this.label15);
            this.lpWaitTimeout.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpWaitTimeout.Header.FontSize = 0F;
            this.lpWaitTimeout.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpWaitTimeout.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpWaitTimeout.Header.Text = "";
            this.lpWaitTimeout.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpWaitTimeout.Header.Visible = false;
            this.lpWaitTimeout.Header.Width = 150;
            this.lpWaitTimeout.Location = new System.Drawing.Point(0, 310);
            this.lpWaitTimeout.Name = "lpWaitTimeout";
            this.lpWaitTimeout.Size = new System.Drawing.Size(262, 25);
            this.lpWaitTimeout.TabIndex = 13;
            this.lpWaitTimeout.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpWaitTimeout.UnderlineVisible = false;
            // 
            // lblStandbyTimeout
            // 
            this.lblStandbyTimeout.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpWaitTimeout.SetHorizontalDock(this.lblStandbyTimeout, Ralvero.Common.UI.LinerPanelHorizontalDock.Rest);
            this.lblStandbyTimeout.Location = new System.Drawing.Point(125, 0);
            this.lblStandbyTimeout.Name = "lblStandbyTimeout";
            this.lblStandbyTimeout.Size = new System.Drawing.Size(137, 25);
            this.lblStandbyTimeout.TabIndex = 1;
            this.lblStandbyTimeout.Text = "*";
            this.lblStandbyTimeout.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpWaitTimeout.SetVerticalDock(this.lblStandbyTimeout, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // label15
            // 
            this.label15.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpWaitTimeout.SetHorizontalDock(this.label15, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label15.Location = new System.Drawing.Point(0, 0);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(125, 25);
            this.label15.TabIndex = 0;
            this.label15.Text = "||待機タイムアウト時間||";
            this.label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpWaitTimeout.SetVerticalDock(this.label15, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // lpPreMoveTime
            // 
            this.lpPreMoveTime.Controls.Add(this.lblPreMoveTime);
            this.lpPreMoveTime.Controls.Add(this.label13);
            this.lpPreMoveTime.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpPreMoveTime.Header.FontSize = 0F;
            this.lpPreMoveTime.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpPreMoveTime.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpPreMoveTime.Header.Text = "";
            this.lpPreMoveTime.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpPreMoveTime.Header.Visible = false;
            this.lpPreMoveTime.Header.Width = 150;
            this.lpPreMoveTime.Location = new System.Drawing.Point(0, 285);
            this.lpPreMoveTime.Name = "lpPreMoveTime";
            this.lpPreMoveTime.Size = new System.Drawing.Size(262, 25);
            this.lpPreMoveTime.TabIndex = 12;
            this.lpPreMoveTime.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpPreMoveTime.UnderlineVisible = false;
            // 
            // lblPreMoveTime
            // 
            this.lblPreMoveTime.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpPreMoveTime.SetHorizontalDock(this.lblPreMoveTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Rest);
            this.lblPreMoveTime.Location = new System.Drawing.Point(125, 0);
            this.lblPreMoveTime.Name = "lblPreMoveTime";
            this.lblPreMoveTime.Size = new System.Drawing.Size(137, 25);
            this.lblPreMoveTime.TabIndex = 1;
            this.lblPreMoveTime.Text = "*";
            this.lblPreMoveTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpPreMoveTime.SetVerticalDock(this.lblPreMoveTime, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // label13
            // 
            this.label13.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpPreMoveTime.SetHorizontalDock(this.label13, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label13.Location = new System.Drawing.Point(0, 0);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(125, 25);
            this.label13.TabIndex = 0;
            this.label13.Text = "||事前移動開始時間||";
            this.label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpPreMoveTime.SetVerticalDock(this.label13, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // linerPanel10
            // 
            this.linerPanel10.Controls.Add(this.lblErrAddress);
            this.linerPanel10.Controls.Add(this.label11);
            this.linerPanel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel10.Header.FontSize = 0F;
            this.linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel10.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel10.Header.Text = "";
            this.linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.Header.Visible = false;
            this.linerPanel10.Header.Width = 150;
            this.linerPanel10.Location = new System.Drawing.Point(0, 260);
            this.linerPanel10.Name = "linerPanel10";
            this.linerPanel10.Size = new System.Drawing.Size(262, 25);
            this.linerPanel10.TabIndex = 11;
            this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel10.UnderlineVisible = false;
            // 
            // lblErrAddress
            // 
            this.lblErrAddress.AutoEllipsis = true;
            this.lblErrAddress.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel10.SetHorizontalDock(this.lblErrAddress, Ralvero.Common.UI.LinerPanelHorizontalDock.Rest);
            this.lblErrAddress.Location = new System.Drawing.Point(125, 0);
            this.lblErrAddress.Name = "lblErrAddress";
            this.lblErrAddress.Size = new System.Drawing.Size(137, 25);
            this.lblErrAddress.TabIndex = 1;
            this.lblErrAddress.Text = "*";
            this.lblErrAddress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel10.SetVerticalDock(this.lblErrAddress, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // label11
            // 
            this.label11.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel10.SetHorizontalDock(this.label11, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label11.Location = new System.Drawing.Point(0, 0);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(125, 25);
            this.label11.TabIndex = 0;
            this.label11.Text = "||通知アドレス||";
            this.label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel10.SetVerticalDock(this.label11, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(0, 240);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(262, 20);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.カラー;
            this.caption3.TabIndex = 6;
            this.caption3.TabStop = false;
            this.caption3.Text = "||通知設定等||";
            // 
            // pnlRobotArm
            // 
            this.pnlRobotArm.AutoSize = true;
            this.pnlRobotArm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlRobotArm.Controls.Add(this.pnlRobotArmState);
            this.pnlRobotArm.Controls.Add(this.linerPanel7);
            this.pnlRobotArm.Controls.Add(this.caption1);
            this.pnlRobotArm.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlRobotArm.Location = new System.Drawing.Point(0, 145);
            this.pnlRobotArm.Name = "pnlRobotArm";
            this.pnlRobotArm.Size = new System.Drawing.Size(262, 95);
            this.pnlRobotArm.TabIndex = 3;
            // 
            // pnlRobotArmState
            // 
            this.pnlRobotArmState.AutoSize = true;
            this.pnlRobotArmState.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlRobotArmState.Controls.Add(this.linerPanel8);
            this.pnlRobotArmState.Controls.Add(this.linerPanel9);
            this.pnlRobotArmState.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlRobotArmState.Location = new System.Drawing.Point(0, 45);
            this.pnlRobotArmState.Name = "pnlRobotArmState";
            this.pnlRobotArmState.Size = new System.Drawing.Size(262, 50);
            this.pnlRobotArmState.TabIndex = 15;
            // 
            // linerPanel8
            // 
            this.linerPanel8.Controls.Add(this.lblArmExecPg);
            this.linerPanel8.Controls.Add(this.label7);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel8.Header.FontSize = 0F;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = false;
            this.linerPanel8.Header.Width = 150;
            this.linerPanel8.Location = new System.Drawing.Point(0, 25);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Size = new System.Drawing.Size(262, 25);
            this.linerPanel8.TabIndex = 10;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // lblArmExecPg
            // 
            this.lblArmExecPg.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel8.SetHorizontalDock(this.lblArmExecPg, Ralvero.Common.UI.LinerPanelHorizontalDock.Rest);
            this.lblArmExecPg.Location = new System.Drawing.Point(125, 0);
            this.lblArmExecPg.Name = "lblArmExecPg";
            this.lblArmExecPg.Size = new System.Drawing.Size(137, 25);
            this.lblArmExecPg.TabIndex = 1;
            this.lblArmExecPg.Text = "*";
            this.lblArmExecPg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel8.SetVerticalDock(this.lblArmExecPg, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // label7
            // 
            this.label7.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel8.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label7.Location = new System.Drawing.Point(0, 0);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(125, 25);
            this.label7.TabIndex = 0;
            this.label7.Text = "||実行PG名||";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel8.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // linerPanel9
            // 
            this.linerPanel9.Controls.Add(this.lblArmPgState);
            this.linerPanel9.Controls.Add(this.label9);
            this.linerPanel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel9.Header.FontSize = 0F;
            this.linerPanel9.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel9.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel9.Header.Text = "";
            this.linerPanel9.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.Header.Visible = false;
            this.linerPanel9.Header.Width = 150;
            this.linerPanel9.Location = new System.Drawing.Point(0, 0);
            this.linerPanel9.Name = "linerPanel9";
            this.linerPanel9.Size = new System.Drawing.Size(262, 25);
            this.linerPanel9.TabIndex = 11;
            this.linerPanel9.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel9.UnderlineVisible = false;
            // 
            // lblArmPgState
            // 
            this.lblArmPgState.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel9.SetHorizontalDock(this.lblArmPgState, Ralvero.Common.UI.LinerPanelHorizontalDock.Rest);
            this.lblArmPgState.Location = new System.Drawing.Point(125, 0);
            this.lblArmPgState.Name = "lblArmPgState";
            this.lblArmPgState.Size = new System.Drawing.Size(137, 25);
            this.lblArmPgState.TabIndex = 1;
            this.lblArmPgState.Text = "*";
            this.lblArmPgState.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel9.SetVerticalDock(this.lblArmPgState, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // label9
            // 
            this.label9.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel9.SetHorizontalDock(this.label9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label9.Location = new System.Drawing.Point(0, 0);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(125, 25);
            this.label9.TabIndex = 0;
            this.label9.Text = "||PG実行状態||";
            this.label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel9.SetVerticalDock(this.label9, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.lblArmConnect);
            this.linerPanel7.Controls.Add(this.label5);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 20);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(262, 25);
            this.linerPanel7.TabIndex = 9;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // lblArmConnect
            // 
            this.lblArmConnect.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel7.SetHorizontalDock(this.lblArmConnect, Ralvero.Common.UI.LinerPanelHorizontalDock.Rest);
            this.lblArmConnect.Location = new System.Drawing.Point(125, 0);
            this.lblArmConnect.Name = "lblArmConnect";
            this.lblArmConnect.Size = new System.Drawing.Size(137, 25);
            this.lblArmConnect.TabIndex = 1;
            this.lblArmConnect.Text = "*";
            this.lblArmConnect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel7.SetVerticalDock(this.lblArmConnect, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // label5
            // 
            this.label5.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel7.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label5.Location = new System.Drawing.Point(0, 0);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(125, 25);
            this.label5.TabIndex = 0;
            this.label5.Text = "||サーバー接続||";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel7.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(262, 20);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.カラー;
            this.caption1.TabIndex = 8;
            this.caption1.TabStop = false;
            this.caption1.Text = "||ロボットアーム||";
            // 
            // pnlTransferRobot
            // 
            this.pnlTransferRobot.AutoSize = true;
            this.pnlTransferRobot.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlTransferRobot.Controls.Add(this.pnlTransferState);
            this.pnlTransferRobot.Controls.Add(this.linerPanel6);
            this.pnlTransferRobot.Controls.Add(this.caption2);
            this.pnlTransferRobot.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTransferRobot.Location = new System.Drawing.Point(0, 50);
            this.pnlTransferRobot.Name = "pnlTransferRobot";
            this.pnlTransferRobot.Size = new System.Drawing.Size(262, 95);
            this.pnlTransferRobot.TabIndex = 3;
            // 
            // pnlTransferState
            // 
            this.pnlTransferState.AutoSize = true;
            this.pnlTransferState.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlTransferState.Controls.Add(this.linerPanel5);
            this.pnlTransferState.Controls.Add(this.linerPanel4);
            this.pnlTransferState.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTransferState.Location = new System.Drawing.Point(0, 45);
            this.pnlTransferState.Name = "pnlTransferState";
            this.pnlTransferState.Size = new System.Drawing.Size(262, 50);
            this.pnlTransferState.TabIndex = 7;
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.lblCureentStation);
            this.linerPanel5.Controls.Add(this.label4);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 25);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(262, 25);
            this.linerPanel5.TabIndex = 4;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // lblCureentStation
            // 
            this.lblCureentStation.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel5.SetHorizontalDock(this.lblCureentStation, Ralvero.Common.UI.LinerPanelHorizontalDock.Rest);
            this.lblCureentStation.Location = new System.Drawing.Point(125, 0);
            this.lblCureentStation.Name = "lblCureentStation";
            this.lblCureentStation.Size = new System.Drawing.Size(137, 25);
            this.lblCureentStation.TabIndex = 1;
            this.lblCureentStation.Text = "*";
            this.lblCureentStation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel5.SetVerticalDock(this.lblCureentStation, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // label4
            // 
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel5.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(125, 25);
            this.label4.TabIndex = 0;
            this.label4.Text = "||現在のステーション||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel5.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.lblTransferState);
            this.linerPanel4.Controls.Add(this.label3);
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
            this.linerPanel4.Size = new System.Drawing.Size(262, 25);
            this.linerPanel4.TabIndex = 2;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // lblTransferState
            // 
            this.lblTransferState.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.lblTransferState, Ralvero.Common.UI.LinerPanelHorizontalDock.Rest);
            this.lblTransferState.Location = new System.Drawing.Point(125, 0);
            this.lblTransferState.Name = "lblTransferState";
            this.lblTransferState.Size = new System.Drawing.Size(137, 25);
            this.lblTransferState.TabIndex = 1;
            this.lblTransferState.Text = "*";
            this.lblTransferState.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel4.SetVerticalDock(this.lblTransferState, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // label3
            // 
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(0, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(125, 25);
            this.label3.TabIndex = 0;
            this.label3.Text = "||状態||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel4.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.lblTransferConnect);
            this.linerPanel6.Controls.Add(this.label6);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 20);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(262, 25);
            this.linerPanel6.TabIndex = 6;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // lblTransferConnect
            // 
            this.lblTransferConnect.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.lblTransferConnect, Ralvero.Common.UI.LinerPanelHorizontalDock.Rest);
            this.lblTransferConnect.Location = new System.Drawing.Point(125, 0);
            this.lblTransferConnect.Name = "lblTransferConnect";
            this.lblTransferConnect.Size = new System.Drawing.Size(137, 25);
            this.lblTransferConnect.TabIndex = 1;
            this.lblTransferConnect.Text = "*";
            this.lblTransferConnect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel6.SetVerticalDock(this.lblTransferConnect, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // label6
            // 
            this.label6.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label6.Location = new System.Drawing.Point(0, 0);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(125, 25);
            this.label6.TabIndex = 0;
            this.label6.Text = "||サーバー接続||";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel6.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 0);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(262, 20);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.カラー;
            this.caption2.TabIndex = 4;
            this.caption2.TabStop = false;
            this.caption2.Text = "||搬送ロボット||";
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.lblEnabled);
            this.linerPanel3.Controls.Add(this.label2);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 25);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(262, 25);
            this.linerPanel3.TabIndex = 2;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // lblEnabled
            // 
            this.lblEnabled.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.lblEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Rest);
            this.lblEnabled.Location = new System.Drawing.Point(125, 0);
            this.lblEnabled.Name = "lblEnabled";
            this.lblEnabled.Size = new System.Drawing.Size(137, 25);
            this.lblEnabled.TabIndex = 1;
            this.lblEnabled.Text = "*";
            this.lblEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel3.SetVerticalDock(this.lblEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // label2
            // 
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(125, 25);
            this.label2.TabIndex = 0;
            this.label2.Text = "||設定 有効/無効||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel3.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.lblConfigName);
            this.linerPanel2.Controls.Add(this.lbl1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(262, 25);
            this.linerPanel2.TabIndex = 0;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // lblConfigName
            // 
            this.lblConfigName.AutoEllipsis = true;
            this.lblConfigName.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.lblConfigName, Ralvero.Common.UI.LinerPanelHorizontalDock.Rest);
            this.lblConfigName.Location = new System.Drawing.Point(125, 0);
            this.lblConfigName.Name = "lblConfigName";
            this.lblConfigName.Size = new System.Drawing.Size(137, 25);
            this.lblConfigName.TabIndex = 1;
            this.lblConfigName.Text = "*";
            this.lblConfigName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel2.SetVerticalDock(this.lblConfigName, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // lbl1
            // 
            this.lbl1.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.lbl1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lbl1.Location = new System.Drawing.Point(0, 0);
            this.lbl1.Name = "lbl1";
            this.lbl1.Size = new System.Drawing.Size(125, 25);
            this.lbl1.TabIndex = 0;
            this.lbl1.Text = "||設定名||";
            this.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel2.SetVerticalDock(this.lbl1, Ralvero.Common.UI.LinerPanelVerticalDock.Rest);
            // 
            // ConfigDetCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.pnlInfoDetail);
            this.Name = "ConfigDetCtrl";
            this.Size = new System.Drawing.Size(262, 511);
            this.pnlInfoDetail.ResumeLayout(false);
            this.pnlInfoDetail.PerformLayout();
            this.lpForecastErrTime.ResumeLayout(false);
            this.lpWaitTimeout.ResumeLayout(false);
            this.lpPreMoveTime.ResumeLayout(false);
            this.linerPanel10.ResumeLayout(false);
            this.pnlRobotArm.ResumeLayout(false);
            this.pnlRobotArm.PerformLayout();
            this.pnlRobotArmState.ResumeLayout(false);
            this.linerPanel8.ResumeLayout(false);
            this.linerPanel9.ResumeLayout(false);
            this.linerPanel7.ResumeLayout(false);
            this.pnlTransferRobot.ResumeLayout(false);
            this.pnlTransferRobot.PerformLayout();
            this.pnlTransferState.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Panel pnlInfoDetail;
        private Ralvero.Common.UI.LinerPanel lpForecastErrTime;
        private System.Windows.Forms.Label lblForecastErrTime;
        private System.Windows.Forms.Label label17;
        private Ralvero.Common.UI.LinerPanel lpWaitTimeout;
        private System.Windows.Forms.Label lblStandbyTimeout;
        private System.Windows.Forms.Label label15;
        private Ralvero.Common.UI.LinerPanel lpPreMoveTime;
        private System.Windows.Forms.Label lblPreMoveTime;
        private System.Windows.Forms.Label label13;
        private Ralvero.Common.UI.LinerPanel linerPanel10;
        private System.Windows.Forms.Label lblErrAddress;
        private System.Windows.Forms.Label label11;
        private Ralvero.Common.UI.Caption caption3;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Label lblEnabled;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label lblConfigName;
        private System.Windows.Forms.Label lbl1;
        private System.Windows.Forms.Panel pnlMcInfo;
        private System.Windows.Forms.Panel pnlRobotArmState;
        private System.Windows.Forms.ToolTip toolTip;
        private System.Windows.Forms.Panel pnlRobotArm;
        private Ralvero.Common.UI.LinerPanel linerPanel9;
        private System.Windows.Forms.Label lblArmPgState;
        private System.Windows.Forms.Label label9;
        private Ralvero.Common.UI.LinerPanel linerPanel8;
        private System.Windows.Forms.Label lblArmExecPg;
        private System.Windows.Forms.Label label7;
        private Ralvero.Common.UI.LinerPanel linerPanel7;
        private System.Windows.Forms.Label lblArmConnect;
        private System.Windows.Forms.Label label5;
        private Ralvero.Common.UI.Caption caption1;
        private System.Windows.Forms.Panel pnlTransferRobot;
        private System.Windows.Forms.Panel pnlTransferState;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label lblTransferState;
        private System.Windows.Forms.Label label3;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private System.Windows.Forms.Label lblCureentStation;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private System.Windows.Forms.Label lblTransferConnect;
        private System.Windows.Forms.Label label6;
        private Ralvero.Common.UI.Caption caption2;
    }
}
