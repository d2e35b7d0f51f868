namespace EvlaTix.KaizenApp.Controls
{
    partial class Step1Ctrl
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

        #region コンポーネント デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.panel1 = new System.Windows.Forms.Panel();
            this.mcView = new EvlaTix.KMLib.Controls.SelectMcView();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.dtpEnd = new System.Windows.Forms.DateTimePicker();
            this.label2 = new System.Windows.Forms.Label();
            this.dtpMonth = new System.Windows.Forms.DateTimePicker();
            this.label1 = new System.Windows.Forms.Label();
            this.panel1.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.mcView);
            this.panel1.Controls.Add(this.caption1);
            this.panel1.Controls.Add(this.linerPanel1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1144, 606);
            this.panel1.TabIndex = 0;
            // 
            // mcView
            // 
            this.mcView.AllExpandEnabled = true;
            this.mcView.AllSelectEnabled = true;
            this.mcView.BranchVisible = true;
            this.mcView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.mcView.Items = null;
            this.mcView.Location = new System.Drawing.Point(0, 55);
            this.mcView.MajorSelectVisible = true;
            this.mcView.MultiSelect = false;
            this.mcView.Name = "mcView";
            this.mcView.SelectedCountVisible = true;
            this.mcView.SelectedUpperLimit = 2147483647;
            this.mcView.Size = new System.Drawing.Size(1144, 551);
            this.mcView.SortOrder = System.Windows.Forms.SortOrder.None;
            this.mcView.TabIndex = 2;
            this.mcView.TreeBackColor = System.Drawing.SystemColors.Window;
            this.mcView.TreeBorderStyle = System.Windows.Forms.BorderStyle.None;
            this.mcView.TreeForeColor = System.Drawing.SystemColors.WindowText;
            this.mcView.SelectedValuesChanged += new System.EventHandler(this.ctl_change2);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 35);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(1144, 20);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption1.TabIndex = 4;
            this.caption1.TabStop = false;
            this.caption1.Text = "||設備||";
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.dtpEnd);
            this.linerPanel1.Controls.Add(this.label2);
            this.linerPanel1.Controls.Add(this.dtpMonth);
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
            this.linerPanel1.Size = new System.Drawing.Size(1144, 35);
            this.linerPanel1.TabIndex = 3;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // dtpEnd
            // 
            this.dtpEnd.CustomFormat = "yyyy/MM";
            this.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            this.linerPanel1.SetHorizontalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.dtpEnd.Location = new System.Drawing.Point(260, 8);
            this.dtpEnd.Name = "dtpEnd";
            this.dtpEnd.Size = new System.Drawing.Size(135, 19);
            this.dtpEnd.TabIndex = 3;
            this.linerPanel1.SetVerticalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.dtpEnd.Validated += new System.EventHandler(this.ctl_change2);
            // 
            // label2
            // 
            this.linerPanel1.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(235, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(25, 35);
            this.label2.TabIndex = 2;
            this.label2.Text = "-";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // dtpMonth
            // 
            this.dtpMonth.CustomFormat = "yyyy/MM";
            this.dtpMonth.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            this.linerPanel1.SetHorizontalDock(this.dtpMonth, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.dtpMonth.Location = new System.Drawing.Point(100, 8);
            this.dtpMonth.Name = "dtpMonth";
            this.dtpMonth.Size = new System.Drawing.Size(135, 19);
            this.dtpMonth.TabIndex = 1;
            this.linerPanel1.SetVerticalDock(this.dtpMonth, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.dtpMonth.Validated += new System.EventHandler(this.ctl_change2);
            // 
            // label1
            // 
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(100, 35);
            this.label1.TabIndex = 0;
            this.label1.Text = "||期間||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // Step1Ctrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Name = "Step1Ctrl";
            this.Size = new System.Drawing.Size(1144, 606);
            this.panel1.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.DateTimePicker dtpMonth;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.Caption caption1;
        private EvlaTix.KMLib.Controls.SelectMcView mcView;
        private System.Windows.Forms.DateTimePicker dtpEnd;
        private System.Windows.Forms.Label label2;
    }
}
