namespace EvlaTix.ToolConsultingPlugin.Guis
{
    using KMLib.Controls;
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;
    using UI = Ralvero.Common.UI;

    internal partial class RegistProposalToolForm
    {
        private IContainer components;
        private KmButton btnOk;
        private KmButton btnCancel;
        private UI.LinerPanel linerPanel1;
        private Panel panel1;
        private UI.LinerPanel pnlToolNo;
        private UI.NumericBox numToolNo;
        private Label label2;
        private Panel panel5;
        private UI.LinerPanel linerPanel2;
        private UI.Editor editor;
        private Label label1;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(RegistProposalToolForm));
            this.btnOk = new KmButton();
            this.btnCancel = new KmButton();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.pnlToolNo = new Ralvero.Common.UI.LinerPanel();
            this.numToolNo = new Ralvero.Common.UI.NumericBox();
            this.label2 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.label1 = new System.Windows.Forms.Label();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pnlToolNo.SuspendLayout();
            this.panel5.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnOk);
            this.pnlMenu.Controls.Add(this.btnCancel);
            this.pnlMenu.Location = new System.Drawing.Point(0, 152);
            this.pnlMenu.Size = new System.Drawing.Size(476, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new System.Drawing.Size(476, 144);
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
            this.btnOk.Image = global::EvlaTix.ToolConsultingPlugin.Properties.Resources.Ok20;
            this.btnOk.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnOk.Location = new System.Drawing.Point(154, 2);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(160, 36);
            this.btnOk.Style = UI.ButtonStyle.Normal;
            this.btnOk.TabIndex = 9;
            this.btnOk.Text = "OK";
            this.btnOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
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
            this.btnCancel.Image = global::EvlaTix.ToolConsultingPlugin.Properties.Resources.Cancel20;
            this.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnCancel.Location = new System.Drawing.Point(314, 2);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(160, 36);
            this.btnCancel.Style = UI.ButtonStyle.Normal;
            this.btnCancel.TabIndex = 8;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(476, 144);
            this.linerPanel1.TabIndex = 3;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.pnlToolNo);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(31, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(414, 144);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlToolNo
            // 
            this.pnlToolNo.Controls.Add(this.numToolNo);
            this.pnlToolNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlToolNo.Header.FontSize = 10F;
            this.pnlToolNo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlToolNo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlToolNo.Header.Text = "||工具番号||";
            this.pnlToolNo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlToolNo.Header.Visible = true;
            this.pnlToolNo.Header.Width = 150;
            this.pnlToolNo.Location = new System.Drawing.Point(0, 72);
            this.pnlToolNo.Name = "pnlToolNo";
            this.pnlToolNo.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlToolNo.Size = new System.Drawing.Size(414, 40);
            this.pnlToolNo.TabIndex = 28;
            this.pnlToolNo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlToolNo.UnderlineVisible = false;
            // 
            // numToolNo
            // 
            this.pnlToolNo.SetHorizontalDock(this.numToolNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.numToolNo.Location = new System.Drawing.Point(150, 8);
            this.numToolNo.Name = "numToolNo";
            this.numToolNo.Size = new System.Drawing.Size(264, 23);
            this.numToolNo.TabIndex = 12;
            this.numToolNo.Text = "0";
            this.numToolNo.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlToolNo.SetVerticalDock(this.numToolNo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numToolNo.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(0, 62);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(414, 10);
            this.label2.TabIndex = 6;
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.linerPanel2);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(414, 62);
            this.panel5.TabIndex = 5;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.label1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 10F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = true;
            this.linerPanel2.Header.Width = 0;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel2.Size = new System.Drawing.Size(414, 62);
            this.linerPanel2.TabIndex = 29;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.label1.Location = new System.Drawing.Point(74, 22);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(271, 16);
            this.label1.TabIndex = 14;
            this.label1.Text = "||採用した工具を工具リストに登録します||";
            this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // RegistProposalToolForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(476, 192);
            this.Name = "RegistProposalToolForm";
            this.Text = "||提案工具の登録||";
            this.Load += new System.EventHandler(this.RegistProposalToolForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.pnlToolNo.ResumeLayout(false);
            this.pnlToolNo.PerformLayout();
            this.panel5.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
