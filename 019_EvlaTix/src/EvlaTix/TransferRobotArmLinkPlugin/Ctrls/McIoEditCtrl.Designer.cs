namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls
{
    partial class McIoEditCtrl
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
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

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.panel1 = new System.Windows.Forms.Panel();
            this.pnlSio = new System.Windows.Forms.Panel();
            this.pnlSioList = new System.Windows.Forms.Panel();
            this.mcIoSio = new McIoListCtrl();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.numSioPort = new Ralvero.Common.UI.NumericBox();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.txtSioIpAddr = new System.Windows.Forms.TextBox();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.bolSioEnable = new Ralvero.Common.UI.BoolBox();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.pnlPlc = new System.Windows.Forms.Panel();
            this.mcIoPlc = new McIoListCtrl();
            this.capPlc = new Ralvero.Common.UI.Caption();
            this.pnlRobot = new System.Windows.Forms.Panel();
            this.mcIoRobot = new McIoListCtrl();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.targetMcCtrl = new TargetMcListCtrl();
            this.panel2 = new System.Windows.Forms.Panel();
            this.panel1.SuspendLayout();
            this.pnlSio.SuspendLayout();
            this.pnlSioList.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlPlc.SuspendLayout();
            this.pnlRobot.SuspendLayout();
            this.SuspendLayout();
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
            this.panelEx1.Dock = System.Windows.Forms.DockStyle.Left;
            this.panelEx1.FillColor = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2Position = 0.5F;
            this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx1.Location = new System.Drawing.Point(239, 3);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = false;
            this.panelEx1.ShowVSeparator = true;
            this.panelEx1.Size = new System.Drawing.Size(5, 755);
            this.panelEx1.TabIndex = 3;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // panel1
            // 
            this.panel1.AutoScroll = true;
            this.panel1.Controls.Add(this.pnlSio);
            this.panel1.Controls.Add(this.pnlPlc);
            this.panel1.Controls.Add(this.pnlRobot);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(249, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(754, 755);
            this.panel1.TabIndex = 5;
            // 
            // pnlSio
            // 
            this.pnlSio.AutoSize = true;
            this.pnlSio.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlSio.Controls.Add(this.pnlSioList);
            this.pnlSio.Controls.Add(this.linerPanel1);
            this.pnlSio.Controls.Add(this.caption3);
            this.pnlSio.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSio.Location = new System.Drawing.Point(0, 716);
            this.pnlSio.Name = "pnlSio";
            this.pnlSio.Size = new System.Drawing.Size(737, 484);
            this.pnlSio.TabIndex = 19;
            // 
            // pnlSioList
            // 
            this.pnlSioList.AutoSize = true;
            this.pnlSioList.Controls.Add(this.mcIoSio);
            this.pnlSioList.Controls.Add(this.linerPanel3);
            this.pnlSioList.Controls.Add(this.linerPanel2);
            this.pnlSioList.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSioList.Location = new System.Drawing.Point(0, 76);
            this.pnlSioList.Name = "pnlSioList";
            this.pnlSioList.Size = new System.Drawing.Size(737, 408);
            this.pnlSioList.TabIndex = 23;
            // 
            // mcIoSio
            // 
            this.mcIoSio.AutoSize = true;
            this.mcIoSio.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcIoSio.Location = new System.Drawing.Point(0, 72);
            this.mcIoSio.Name = "mcIoSio";
            this.mcIoSio.Size = new System.Drawing.Size(737, 336);
            this.mcIoSio.TabIndex = 5;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.numSioPort);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "||SiO ポート||";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = true;
            this.linerPanel3.Header.Width = 120;
            this.linerPanel3.Location = new System.Drawing.Point(0, 36);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(737, 36);
            this.linerPanel3.TabIndex = 24;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // numSioPort
            // 
            this.numSioPort.CanInputText = true;
            this.linerPanel3.SetHorizontalDock(this.numSioPort, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.numSioPort.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numSioPort.Location = new System.Drawing.Point(120, 9);
            this.numSioPort.Name = "numSioPort";
            this.numSioPort.Size = new System.Drawing.Size(100, 19);
            this.numSioPort.TabIndex = 23;
            this.numSioPort.Text = "0";
            this.numSioPort.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.linerPanel3.SetVerticalDock(this.numSioPort, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numSioPort.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.txtSioIpAddr);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "||SiO IPアドレス||";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = true;
            this.linerPanel2.Header.Width = 120;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(737, 36);
            this.linerPanel2.TabIndex = 23;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // txtSioIpAddr
            // 
            this.linerPanel2.SetHorizontalDock(this.txtSioIpAddr, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.txtSioIpAddr.Location = new System.Drawing.Point(120, 9);
            this.txtSioIpAddr.Name = "txtSioIpAddr";
            this.txtSioIpAddr.Size = new System.Drawing.Size(200, 19);
            this.txtSioIpAddr.TabIndex = 23;
            this.linerPanel2.SetVerticalDock(this.txtSioIpAddr, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtSioIpAddr.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.bolSioEnable);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "||SiOデバイス||";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = true;
            this.linerPanel1.Header.Width = 120;
            this.linerPanel1.Location = new System.Drawing.Point(0, 40);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(737, 36);
            this.linerPanel1.TabIndex = 22;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // bolSioEnable
            // 
            this.bolSioEnable.FalseText = "||無効||";
            this.linerPanel1.SetHorizontalDock(this.bolSioEnable, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.bolSioEnable.IsVertical = false;
            this.bolSioEnable.Location = new System.Drawing.Point(120, 0);
            this.bolSioEnable.Name = "bolSioEnable";
            this.bolSioEnable.ReversArrange = false;
            this.bolSioEnable.Size = new System.Drawing.Size(200, 36);
            this.bolSioEnable.Style = Ralvero.Common.UI.BoolBoxStyle.Normal;
            this.bolSioEnable.TabIndex = 21;
            this.bolSioEnable.TrueText = "||有効||";
            this.bolSioEnable.Value = false;
            this.linerPanel1.SetVerticalDock(this.bolSioEnable, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.bolSioEnable.ValueChanged += new System.EventHandler(this.bolSioEnable_ValueChanged);
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(0, 0);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(737, 40);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption3.TabIndex = 20;
            this.caption3.TabStop = false;
            this.caption3.Text = "||SiO設定||";
            // 
            // pnlPlc
            // 
            this.pnlPlc.AutoSize = true;
            this.pnlPlc.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlPlc.Controls.Add(this.mcIoPlc);
            this.pnlPlc.Controls.Add(this.capPlc);
            this.pnlPlc.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPlc.Location = new System.Drawing.Point(0, 340);
            this.pnlPlc.Name = "pnlPlc";
            this.pnlPlc.Size = new System.Drawing.Size(737, 376);
            this.pnlPlc.TabIndex = 25;
            // 
            // mcIoPlc
            // 
            this.mcIoPlc.AutoSize = true;
            this.mcIoPlc.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcIoPlc.Location = new System.Drawing.Point(0, 40);
            this.mcIoPlc.Name = "mcIoPlc";
            this.mcIoPlc.Size = new System.Drawing.Size(737, 336);
            this.mcIoPlc.TabIndex = 4;
            // 
            // capPlc
            // 
            this.capPlc.CaptionBackColor = System.Drawing.Color.Empty;
            this.capPlc.Dock = System.Windows.Forms.DockStyle.Top;
            this.capPlc.Location = new System.Drawing.Point(0, 0);
            this.capPlc.Name = "capPlc";
            this.capPlc.Size = new System.Drawing.Size(737, 40);
            this.capPlc.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.capPlc.TabIndex = 19;
            this.capPlc.TabStop = false;
            this.capPlc.Text = "||PLC設定||";
            // 
            // pnlRobot
            // 
            this.pnlRobot.AutoSize = true;
            this.pnlRobot.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlRobot.Controls.Add(this.mcIoRobot);
            this.pnlRobot.Controls.Add(this.caption1);
            this.pnlRobot.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlRobot.Location = new System.Drawing.Point(0, 0);
            this.pnlRobot.Name = "pnlRobot";
            this.pnlRobot.Size = new System.Drawing.Size(737, 340);
            this.pnlRobot.TabIndex = 24;
            // 
            // mcIoRobot
            // 
            this.mcIoRobot.AutoSize = true;
            this.mcIoRobot.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcIoRobot.Location = new System.Drawing.Point(0, 40);
            this.mcIoRobot.MaximumSize = new System.Drawing.Size(0, 300);
            this.mcIoRobot.Name = "mcIoRobot";
            this.mcIoRobot.Size = new System.Drawing.Size(737, 300);
            this.mcIoRobot.TabIndex = 1;
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(737, 40);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption1.TabIndex = 18;
            this.caption1.TabStop = false;
            this.caption1.Text = "||FANUCロボット IO設定||";
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // targetMcCtrl
            // 
            this.targetMcCtrl.Dock = System.Windows.Forms.DockStyle.Left;
            this.targetMcCtrl.Location = new System.Drawing.Point(3, 3);
            this.targetMcCtrl.Name = "targetMcCtrl";
            this.targetMcCtrl.Size = new System.Drawing.Size(236, 755);
            this.targetMcCtrl.TabIndex = 0;
            this.targetMcCtrl.SelectionChanged += new System.EventHandler(this.targetMcCtrl_SelectionChanged);
            // 
            // panel2
            // 
            this.panel2.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel2.Location = new System.Drawing.Point(244, 3);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(5, 755);
            this.panel2.TabIndex = 20;
            // 
            // McIoEditCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.panel2);
            this.Controls.Add(this.panelEx1);
            this.Controls.Add(this.targetMcCtrl);
            this.DoubleBuffered = true;
            this.Name = "McIoEditCtrl";
            this.Padding = new System.Windows.Forms.Padding(3);
            this.Size = new System.Drawing.Size(1006, 761);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.pnlSio.ResumeLayout(false);
            this.pnlSio.PerformLayout();
            this.pnlSioList.ResumeLayout(false);
            this.pnlSioList.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.pnlPlc.ResumeLayout(false);
            this.pnlPlc.PerformLayout();
            this.pnlRobot.ResumeLayout(false);
            this.pnlRobot.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion

        private TargetMcListCtrl targetMcCtrl;
        private McIoListCtrl mcIoRobot;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private McIoListCtrl mcIoPlc;
        private System.Windows.Forms.Panel panel1;
        private McIoListCtrl mcIoSio;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.Caption capPlc;
        private Ralvero.Common.UI.Caption caption3;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.BoolBox bolSioEnable;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private Ralvero.Common.UI.NumericBox numSioPort;
        private System.Windows.Forms.TextBox txtSioIpAddr;
        private System.Windows.Forms.Panel pnlSioList;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.Panel pnlPlc;
        private System.Windows.Forms.Panel pnlRobot;
        private System.Windows.Forms.Panel pnlSio;
        private System.Windows.Forms.Panel panel2;
    }
}
