namespace Ralvero.Common.UI
{
    partial class MarkdownMsgBoxForm
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.tmrRefresh = new System.Windows.Forms.Timer(this.components);
            this.ButtonMenu = new MsgBoxButtonMenu();
            this.markdownView = new MarkdownView();
            this.SuspendLayout();
            // 
            // tmrRefresh
            // 
            this.tmrRefresh.Enabled = true;
            this.tmrRefresh.Interval = 1000;
            this.tmrRefresh.Tick += new System.EventHandler(this.tmrRefresh_Tick);
            // 
            // ButtonMenu
            // 
            this.ButtonMenu.BeginFocusButtonIsRight = false;
            this.ButtonMenu.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.ButtonMenu.Location = new System.Drawing.Point(20, 381);
            this.ButtonMenu.Name = "ButtonMenu";
            this.ButtonMenu.Padding = new System.Windows.Forms.Padding(0, 20, 0, 0);
            this.ButtonMenu.Size = new System.Drawing.Size(744, 60);
            this.ButtonMenu.TabIndex = 0;
            this.ButtonMenu.ButtonClick += new System.EventHandler(this.ButtonMenu_ButtonClick);
            // 
            // markdownView
            // 
            this.markdownView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.markdownView.Location = new System.Drawing.Point(20, 20);
            this.markdownView.Margin = new System.Windows.Forms.Padding(6, 5, 6, 5);
            this.markdownView.Name = "markdownView";
            this.markdownView.ScrollBarsEnabled = false;
            this.markdownView.Size = new System.Drawing.Size(744, 361);
            this.markdownView.StyleSheet = "";
            this.markdownView.TabIndex = 1;
            this.markdownView.Text = "markdownView1";
            this.markdownView.Zoom = 100;
            // 
            // MarkdownMsgBoxForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.ClientSize = new System.Drawing.Size(784, 461);
            this.Controls.Add(this.markdownView);
            this.Controls.Add(this.ButtonMenu);
            this.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
            this.Margin = new System.Windows.Forms.Padding(6, 5, 6, 5);
            this.Name = "MarkdownMsgBoxForm";
            this.Padding = new System.Windows.Forms.Padding(20);
            this.ShowIcon = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
            this.Text = "*";
            this.Activated += new System.EventHandler(this.MarkdownMsgBoxForm_Activated);
            this.Load += new System.EventHandler(this.MarkdownMsgBoxForm_Load);
            this.Shown += new System.EventHandler(this.MarkdownMsgBoxForm_Shown);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Timer tmrRefresh;
        private MsgBoxButtonMenu ButtonMenu;
        private MarkdownView markdownView;
    }
}
