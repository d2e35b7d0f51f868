using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
namespace EvlaTix.ObjectAiLearnPlugin
{
    partial class MenuForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージリソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MenuForm));
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnEditProject = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.btnNewProject = new EvlaTix.KMLib.Controls.KmButton();
            this.panel5 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Controls.Add(this.label1);
            this.pnlMain.Controls.Add(this.label2);
            this.pnlMain.Controls.Add(this.panel5);
            this.pnlMain.Location = new System.Drawing.Point(0, 0);
            this.pnlMain.Size = new System.Drawing.Size(1210, 773);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 773);
            this.pnlBottom.Size = new System.Drawing.Size(1210, 0);
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 15.75F);
            this.label1.Location = new System.Drawing.Point(0, 170);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(1210, 100);
            this.label1.TabIndex = 1;
            this.label1.Text = "||行いたい作業を選択してください。||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.linerPanel2);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 270);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(1210, 150);
            this.linerPanel1.TabIndex = 4;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnEditProject);
            this.linerPanel2.Controls.Add(this.linerPanelSeparator1);
            this.linerPanel2.Controls.Add(this.btnNewProject);
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel1.SetHorizontalDock(this.linerPanel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.linerPanel2.Location = new System.Drawing.Point(155, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(900, 150);
            this.linerPanel2.TabIndex = 3;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            this.linerPanel1.SetVerticalDock(this.linerPanel2, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // btnEditProject
            // 
            this.btnEditProject.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEditProject.BackgroundImage")));
            this.btnEditProject.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEditProject.BackgroundSize = 0;
            this.btnEditProject.DisabledImage = null;
            this.btnEditProject.EnabledImage = null;
            this.btnEditProject.FillColor = System.Drawing.Color.Transparent;
            this.btnEditProject.FillColor2 = System.Drawing.Color.Transparent;
            this.btnEditProject.Font = new System.Drawing.Font("MS UI Gothic", 15.75F);
            this.linerPanel2.SetHorizontalDock(this.btnEditProject, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEditProject.Location = new System.Drawing.Point(475, 0);
            this.btnEditProject.Margin = new System.Windows.Forms.Padding(10);
            this.btnEditProject.Name = "btnEditProject";
            this.btnEditProject.Size = new System.Drawing.Size(425, 150);
            this.btnEditProject.Style = Ralvero.Common.UI.ButtonStyle.StandardBlue;
            this.btnEditProject.TabIndex = 3;
            this.btnEditProject.Text = "||プロジェクト管理||";
            this.btnEditProject.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnEditProject, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnEditProject.Click += new System.EventHandler(this.btnEditProject_Click);
            // 
            // linerPanelSeparator1
            // 
            this.linerPanel2.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(425, 0);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 0;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(50, 150);
            this.linerPanelSeparator1.TabIndex = 4;
            this.linerPanel2.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // btnNewProject
            // 
            this.btnNewProject.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNewProject.BackgroundImage")));
            this.btnNewProject.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnNewProject.BackgroundSize = 0;
            this.btnNewProject.DisabledImage = null;
            this.btnNewProject.EnabledImage = null;
            this.btnNewProject.FillColor = System.Drawing.Color.Transparent;
            this.btnNewProject.FillColor2 = System.Drawing.Color.Transparent;
            this.btnNewProject.Font = new System.Drawing.Font("MS UI Gothic", 15.75F);
            this.linerPanel2.SetHorizontalDock(this.btnNewProject, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnNewProject.Location = new System.Drawing.Point(0, 0);
            this.btnNewProject.Margin = new System.Windows.Forms.Padding(10);
            this.btnNewProject.Name = "btnNewProject";
            this.btnNewProject.Size = new System.Drawing.Size(425, 150);
            this.btnNewProject.Style = Ralvero.Common.UI.ButtonStyle.StandardBlue;
            this.btnNewProject.TabIndex = 0;
            this.btnNewProject.Text = "||新規作成||";
            this.btnNewProject.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnNewProject, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnNewProject.Click += new System.EventHandler(this.btnNewProject_Click);
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(1210, 50);
            this.panel5.TabIndex = 10;
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 26.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(0, 50);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(1210, 120);
            this.label2.TabIndex = 11;
            this.label2.Text = "||KOM-MICS 物体検出AIへようこそ||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // MenuForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(9F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1210, 773);
            this.ConfigPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "MenuForm";
            this.Text = "||物体検出AI作成||";
            this.ToolPanelVisible = false;
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
        private System.Windows.Forms.Label label1;
        private LinerPanel linerPanel1;
        private LinerPanel linerPanel2;
        private KmButton btnEditProject;
        private LinerPanelSeparator linerPanelSeparator1;
        private KmButton btnNewProject;
        private Panel panel5;
        private Label label2;
    }
}
