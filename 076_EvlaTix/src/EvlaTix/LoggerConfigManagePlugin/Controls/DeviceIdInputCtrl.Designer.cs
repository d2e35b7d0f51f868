namespace EvlaTix.LoggerConfigManagePlugin.Controls
{
    partial class DeviceIdInputCtrl
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.panel1 = new System.Windows.Forms.Panel();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.txtDeviceId = new System.Windows.Forms.TextBox();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.labelEx1 = new Ralvero.Common.UI.LabelEx();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.tableLayoutPanel1);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel1.Location = new System.Drawing.Point(10, 10);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(565, 125);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.linerPanel3, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.linerPanel2, 0, 0);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 2;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(565, 125);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.txtDeviceId);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(3, 53);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Padding = new System.Windows.Forms.Padding(40, 0, 40, 0);
            this.linerPanel3.Size = new System.Drawing.Size(559, 69);
            this.linerPanel3.TabIndex = 1;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // txtDeviceId
            // 
            this.txtDeviceId.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.txtDeviceId, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtDeviceId.Location = new System.Drawing.Point(40, 19);
            this.txtDeviceId.Name = "txtDeviceId";
            this.txtDeviceId.Size = new System.Drawing.Size(479, 31);
            this.txtDeviceId.TabIndex = 0;
            this.txtDeviceId.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.linerPanel3.SetVerticalDock(this.txtDeviceId, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtDeviceId.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtDeviceId_KeyPress);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.labelEx1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(3, 3);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(559, 44);
            this.linerPanel2.TabIndex = 0;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // labelEx1
            // 
            this.labelEx1.AutoSize = true;
            this.labelEx1.ForeColor2 = System.Drawing.Color.Black;
            this.labelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.linerPanel2.SetHorizontalDock(this.labelEx1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.labelEx1.Location = new System.Drawing.Point(149, 14);
            this.labelEx1.Name = "labelEx1";
            this.labelEx1.ShadowColor = System.Drawing.Color.Transparent;
            this.labelEx1.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx1.Size = new System.Drawing.Size(261, 16);
            this.labelEx1.TabIndex = 0;
            this.labelEx1.Text = "||エッジデバイスのIDを入力してください。||";
            this.linerPanel2.SetVerticalDock(this.labelEx1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.labelEx1.WordWrap = true;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(10);
            this.linerPanel1.Size = new System.Drawing.Size(585, 433);
            this.linerPanel1.TabIndex = 1;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // DeviceIdInputCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.linerPanel1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "DeviceIdInputCtrl";
            this.Size = new System.Drawing.Size(585, 433);
            this.panel1.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.TextBox txtDeviceId;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private Ralvero.Common.UI.LabelEx labelEx1;
    }
}
