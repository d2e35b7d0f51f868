using System.Drawing;
using System.Resources;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.ManageSpareParts.Forms
{
    partial class ExpendablePartsInfoVariableForm
    {
        /// <summary>
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private Ctrls.ExpendablePartsInfoCtrl ctrlExpendablePartsInfo;
        private KmButton btnOk;
        private Panel panel15;
        private KmButton btnCancelOrClose;

        /// <summary>
        /// 使用中のすべてのリソースをクリーンアップします。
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

        #region Windows フォーム デザイナで生成されたコード

        /// <summary>
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ExpendablePartsInfoVariableForm));
            this.ctrlExpendablePartsInfo = new Ctrls.ExpendablePartsInfoCtrl();
            this.btnOk = new KmButton();
            this.panel15 = new System.Windows.Forms.Panel();
            this.btnCancelOrClose = new KmButton();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnOk);
            this.pnlMenu.Controls.Add(this.panel15);
            this.pnlMenu.Controls.Add(this.btnCancelOrClose);
            this.pnlMenu.Location = new System.Drawing.Point(0, 353);
            this.pnlMenu.Size = new System.Drawing.Size(684, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.ctrlExpendablePartsInfo);
            this.pnlMain.Size = new System.Drawing.Size(684, 345);
            // 
            // ctrlExpendablePartsInfo
            // 
            this.ctrlExpendablePartsInfo.AutoSize = true;
            this.ctrlExpendablePartsInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlExpendablePartsInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlExpendablePartsInfo.Location = new System.Drawing.Point(0, 0);
            this.ctrlExpendablePartsInfo.MinimumSize = new System.Drawing.Size(600, 0);
            this.ctrlExpendablePartsInfo.Mode = EvlaTix.ManageSpareParts.Ctrls.ExpendablePartsInfoCtrlMode.Editable;
            this.ctrlExpendablePartsInfo.Name = "ctrlExpendablePartsInfo";
            this.ctrlExpendablePartsInfo.Size = new System.Drawing.Size(684, 343);
            this.ctrlExpendablePartsInfo.TabIndex = 0;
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
            this.btnOk.Location = new System.Drawing.Point(472, 2);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(100, 36);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOk.TabIndex = 4;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // panel15
            // 
            this.panel15.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel15.Location = new System.Drawing.Point(572, 2);
            this.panel15.Name = "panel15";
            this.panel15.Size = new System.Drawing.Size(10, 36);
            this.panel15.TabIndex = 5;
            // 
            // btnCancelOrClose
            // 
            this.btnCancelOrClose.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancelOrClose.BackgroundImage")));
            this.btnCancelOrClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancelOrClose.BackgroundSize = 0;
            this.btnCancelOrClose.DisabledImage = null;
            this.btnCancelOrClose.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnCancelOrClose.EnabledImage = null;
            this.btnCancelOrClose.FillColor = System.Drawing.Color.Transparent;
            this.btnCancelOrClose.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancelOrClose.Location = new System.Drawing.Point(582, 2);
            this.btnCancelOrClose.Name = "btnCancelOrClose";
            this.btnCancelOrClose.Size = new System.Drawing.Size(100, 36);
            this.btnCancelOrClose.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCancelOrClose.TabIndex = 3;
            this.btnCancelOrClose.Text = "***";
            this.btnCancelOrClose.UseVisualStyleBackColor = true;
            this.btnCancelOrClose.Click += new System.EventHandler(this.btnCancelOrClose_Click);
            // 
            // ExpendablePartsInfoVariableForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSize = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ClientSize = new System.Drawing.Size(684, 393);
            this.MinimumSize = new System.Drawing.Size(650, 432);
            this.Name = "ExpendablePartsInfoVariableForm";
            this.Text = "ExpendablePartsInfoForm";
            this.Shown += new System.EventHandler(this.ExpendablePartsInfoVariableForm_Shown);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.ResumeLayout(false);

        }
        #endregion
    }
}
