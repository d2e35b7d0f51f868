using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.KMV.Forms
{
    partial class PcAuthenticationsEditForm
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

        #region Windows フォーム デザイナーで生成されたコード

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(PcAuthenticationsEditForm));
            this.btnOk = new KmButton();
            this.btnCancel = new KmButton();
            this.ctrlPcAutiView = new PcAuthenticationsViewCtrl();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnOk);
            this.pnlMenu.Controls.Add(this.btnCancel);
            this.pnlMenu.Location = new System.Drawing.Point(0, 525);
            this.pnlMenu.Size = new System.Drawing.Size(984, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.ctrlPcAutiView);
            this.pnlMain.Size = new System.Drawing.Size(984, 517);
            // 
            // btnOk
            // 
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.DisabledImage = null;
            this.btnOk.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOk.Location = new System.Drawing.Point(736, 2);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(123, 36);
            this.btnOk.Style = default(ButtonStyle);
            this.btnOk.TabIndex = 0;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.Location = new System.Drawing.Point(859, 2);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(123, 36);
            this.btnCancel.Style = default(ButtonStyle);
            this.btnCancel.TabIndex = 1;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // ctrlPcAutiView
            // 
            this.ctrlPcAutiView.DeapproveEnabled = true;
            this.ctrlPcAutiView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlPcAutiView.IsMaintenance = false;
            this.ctrlPcAutiView.Location = new System.Drawing.Point(0, 0);
            this.ctrlPcAutiView.Margin = new System.Windows.Forms.Padding(6, 5, 6, 5);
            this.ctrlPcAutiView.Name = "ctrlPcAutiView";
            this.ctrlPcAutiView.Size = new System.Drawing.Size(984, 517);
            this.ctrlPcAutiView.TabIndex = 0;
            // 
            // PcAuthenticationsEditForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(984, 565);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
            this.Name = "PcAuthenticationsEditForm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "||PC認証設定||";
            this.Load += new System.EventHandler(this.PcAuthenticationsEditForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion

        private KmButton btnOk;
        private KmButton btnCancel;
        private PcAuthenticationsViewCtrl ctrlPcAutiView;
    }
}
